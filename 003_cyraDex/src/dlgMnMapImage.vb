Imports System.Data.SqlClient

''' <summary>
''' The picture of a menu item (_mnitmid, in TMnStoImg) or a stock item (_stoitmid, its stoitmTN in
''' TStoItmAcc, which the POS screens read) shown on the POS, a square thumbnail. Browse picks a
''' picture, Remove clears it; OK saves.
''' </summary>
Public Class dlgMnMapImage

    ''' <summary>
    ''' Set by the caller before showing. A _stoitmid above 0 picks the stock-item path in both load
    ''' and save; otherwise the menu-item row for _mnitmid is used.
    ''' </summary>
    Public _mnitmid As Integer = 0
    Public _stoitmid As Integer = 0
    Public _szItemName As String = ""

    ''' <summary>
    ''' Current picture as encoded bytes. Nothing means no picture, which save turns into a deleted
    ''' row or a null column.
    ''' </summary>
    Private _byteImg() As Byte = Nothing
    ''' <summary>
    ''' Set only by Browse and Remove; while False, OK closes without touching the database.
    ''' </summary>
    Private _bChanged As Boolean = False

    Private Sub dlgMnMapImage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Item Image"
        mdUtil.mdEventLogging(Me, True)
        mdTools.mdChgCulture(Me, GetType(dlgMnMapImage))
        lbItemName.Text = _szItemName

        Dim dt As New DataTable
        ' For a menu item the row is keyed by mnitmid, stoitmid and the current branch gnBchid, so
        ' each branch keeps its own picture; a stock item is looked up by stoitmid alone.
        mdSQLFillParam(If(_stoitmid > 0, " SELECT stoitmTN FROM TStoItmAcc WHERE stoitmid=@stoitmid", " SELECT mnstoimgTN FROM TMnStoImg WHERE mnitmid=@mnitmid AND stoitmid=@stoitmid AND bchid=@bchid"), dt, "@mnitmid", _mnitmid, "@stoitmid", _stoitmid, "@bchid", gnBchid)
        ' The type test skips a DBNull column, leaving the picture box empty.
        If dt.Rows.Count > 0 AndAlso TypeOf dt.Rows(0)(0) Is Byte() Then
            _byteImg = CType(dt.Rows(0)(0), Byte())
            picImage.Image = clsCommon.ConvertByteArrayToImage(_byteImg)
        End If
    End Sub

    Private Sub btBrowse_Click(sender As Object, e As EventArgs) Handles btBrowse.Click
        Using dlg As New OpenFileDialog
            dlg.Filter = "Image Files|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
            If dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            Try
                ' Disposing the loaded image right after cropping releases the file, and the box
                ' then shows the image rebuilt from the stored bytes, so what is shown matches
                ' what OK saves.
                Using img As Image = Image.FromFile(dlg.FileName)
                    _byteImg = clsCommon.CroppedSquareImage(img, 300, 300, "")
                End Using
                picImage.Image = clsCommon.ConvertByteArrayToImage(_byteImg)
                _bChanged = True
            Catch ex As Exception
                ' If the file cannot be loaded, the earlier picture and the change flag stay as
                ' they were.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End Using
    End Sub

    Private Sub btRemove_Click(sender As Object, e As EventArgs) Handles btRemove.Click
        _byteImg = Nothing
        picImage.Image = Nothing
        _bChanged = True
    End Sub

    ''' <summary>
    ''' The picture is binary, so it goes in as a parameter: a menu item's row is replaced, a stock
    ''' item's stoitmTN is set in every branch's row (Nothing when removed).
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If _bChanged Then
            Try
                Using cn As New SqlConnection(mdConst.mdGetSQLConnectString(False))
                    cn.Open()
                    Using tr As SqlTransaction = cn.BeginTransaction()
                        ' The delete runs on both paths inside one transaction, so this branch's
                        ' old menu-item row is gone before any insert; an exception before Commit
                        ' leaves nothing written.
                        Using cmd As New SqlCommand(" DELETE FROM TMnStoImg WHERE mnitmid=@mnitmid AND stoitmid=@stoitmid AND bchid=@bchid ", cn, tr)
                            cmd.Parameters.AddWithValue("@mnitmid", _mnitmid)
                            cmd.Parameters.AddWithValue("@stoitmid", _stoitmid)
                            cmd.Parameters.AddWithValue("@bchid", gnBchid)
                            cmd.ExecuteNonQuery()
                        End Using
                        If _stoitmid > 0 Then
                            Using cmd As New SqlCommand(" UPDATE TStoItmAcc SET stoitmTN=@img WHERE stoitmid=@stoitmid ", cn, tr)
                                cmd.Parameters.AddWithValue("@stoitmid", _stoitmid)
                                ' CObj gives both If branches the type Object, so either DBNull or
                                ' the bytes can be assigned.
                                cmd.Parameters.Add("@img", SqlDbType.VarBinary, -1).Value = If(_byteImg Is Nothing, DBNull.Value, CObj(_byteImg))
                                cmd.ExecuteNonQuery()
                            End Using
                        ElseIf _byteImg IsNot Nothing Then
                            Using cmd As New SqlCommand(" INSERT INTO TMnStoImg(mnitmid, stoitmid, bchid, mnstoimgTN) VALUES(@mnitmid, @stoitmid, @bchid, @img) ", cn, tr)
                                cmd.Parameters.AddWithValue("@mnitmid", _mnitmid)
                                cmd.Parameters.AddWithValue("@stoitmid", _stoitmid)
                                cmd.Parameters.AddWithValue("@bchid", gnBchid)
                                cmd.Parameters.Add("@img", SqlDbType.VarBinary, -1).Value = _byteImg
                                cmd.ExecuteNonQuery()
                            End Using
                        End If
                        tr.Commit()
                    End Using
                End Using
            Catch ex As Exception
                clsCommon.LogException("dlgMnMapImage.Save.Error : ", ex, "")
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
                ' Exit Sub keeps the dialog open and skips the sync after a failed save.
                Exit Sub
            End Try
            ' Runs only after a change has been committed.
            clsCommon.DoSyncNow()
        End If
        ' OK is returned whether or not anything was saved.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leaves the stored picture untouched, whatever Browse or Remove did.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
