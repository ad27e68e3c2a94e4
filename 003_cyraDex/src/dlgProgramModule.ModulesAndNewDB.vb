' Turns the dialog's startup-type combo, package combo and feature check boxes into settings, then
' creates a new database and writes those settings into it. The startup-type handler switches each
' feature box on or off. GetModuleType then reads both Checked and Enabled, so the startup type
' must be chosen before the mask is built. Two handlers keep the debit-card/deposit-point pair and
' the two deposit-item boxes mutually exclusive. GenerateNewDB validates the combos, optionally
' drops an existing database of the same name, runs a resource script, and stores the startup type
' and GetModuleType's mask in TCommon.
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class dlgProgramModule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a bit mask by ORing a separate power of two for each feature box, then adding at most
    ''' one package bit. For example, with only Invoicing and UOM checked and enabled, startup index
    ''' 1 and package index 2, the result is 8 Or 32 Or 2097152 = 2097192.
    ''' </summary>
    Private Function GetModuleType() As Integer
        Dim nModule As Integer
        nModule = 0
        ' A box counts only if it is both checked and enabled. A box left checked after a
        ' startup-type change disabled it drops out of the mask without being unchecked.
        If ckMultiPricing.Checked AndAlso ckMultiPricing.Enabled = True Then   'moved item multi-price into hq
            nModule = nModule Or 1
        End If

        If ckGSTReturn.Checked AndAlso ckGSTReturn.Enabled = True Then
            nModule = nModule Or 2
        End If

        If ckInvoicing.Checked AndAlso ckInvoicing.Enabled = True Then
            nModule = nModule Or 8
        End If

        If ckDepositPoint.Checked AndAlso ckDepositPoint.Enabled = True Then
            nModule = nModule Or 16
        End If

        If ckUOM.Checked AndAlso ckUOM.Enabled = True Then
            nModule = nModule Or 32
        End If

        If ckBOM.Checked AndAlso ckBOM.Enabled = True Then
            nModule = nModule Or 64
        End If

        If ckDebitCard.Checked AndAlso ckDebitCard.Enabled = True Then
            nModule = nModule Or 128
        End If

        If ckStockDeposit.Checked AndAlso ckStockDeposit.Enabled = True Then
            nModule = nModule Or 256
        End If

        ' Bit 4 is ORed here, after 256. Each bit is distinct, so the order of these tests does
        ' not change the result.
        If ckCstCentralized.Checked AndAlso ckCstCentralized.Enabled = True Then
            nModule = nModule Or 4
        End If

        If ckDepositSelectItem.Checked AndAlso ckDepositSelectItem.Enabled = True Then
            nModule = nModule Or 512
        End If

        If ckStoItmSerialNo.Checked AndAlso ckStoItmSerialNo.Enabled = True Then
            nModule = nModule Or 1024
        End If

        If ckMultiLocation.Checked AndAlso ckMultiLocation.Enabled = True Then
            nModule = nModule Or 2048
        End If

        If ckCustomerPoint.Checked AndAlso ckCustomerPoint.Enabled = True Then
            nModule = nModule Or 4096
        End If

        If ckMemberPromotion.Checked AndAlso ckMemberPromotion.Enabled = True Then
            nModule = nModule Or 16384
        End If

        If ckAdvancePromotion.Checked AndAlso ckAdvancePromotion.Enabled = True Then
            nModule = nModule Or 32768
        End If

        If ckDepositNoItem.Checked AndAlso ckDepositNoItem.Enabled = True Then
            nModule = nModule Or 65536
        End If

        If ckAdvRestFeature.Checked AndAlso ckAdvRestFeature.Enabled = True Then
            nModule = nModule Or 131072
        End If

        If ckSST.Checked AndAlso ckSST.Enabled = True Then
            nModule = nModule Or 262144
        End If

        ' The feature bits jump from 262144 to 67108864 because the values 524288 through 33554432
        ' are used by the package bits below.
        If ckAdvanceCombo.Checked AndAlso ckAdvanceCombo.Enabled = True Then
            nModule = nModule Or 67108864
        End If

        If ckCoupon.Checked AndAlso ckCoupon.Enabled = True Then
            nModule = nModule Or 134217728
        End If

        If ckStockAssembly.Checked AndAlso ckStockAssembly.Enabled = True Then
            nModule = nModule Or 268435456
        End If

        If ckEinvScanQR.Checked AndAlso ckEinvScanQR.Enabled = True Then
            nModule = nModule Or 536870912
        End If

        ' Only startup indexes 0 to 3 add a package bit. These are the same types for which the
        ' startup handler enables cbPackage. Any other startup type, a package index outside 0 to
        ' 6, or no selection (-1) adds no package bit.
        Select Case cbStartupType.SelectedIndex
            Case 0, 1, 2, 3
                If cbPackage.SelectedIndex = 0 Then    'General Retail
                    nModule = nModule Or 524288
                ElseIf cbPackage.SelectedIndex = 1 Then     'F & B + Coupon
                    nModule = nModule Or 1048576
                ElseIf cbPackage.SelectedIndex = 2 Then     ' F & B
                    nModule = nModule Or 2097152
                ElseIf cbPackage.SelectedIndex = 3 Then     ' Convenience Store
                    nModule = nModule Or 4194304
                ElseIf cbPackage.SelectedIndex = 4 Then     ' Duty Free Store
                    nModule = nModule Or 8388608
                ElseIf cbPackage.SelectedIndex = 5 Then     ' Petrol Station
                    nModule = nModule Or 16777216
                ElseIf cbPackage.SelectedIndex = 6 Then     ' Pharmacy
                    nModule = nModule Or 33554432
                End If
        End Select

        ' The highest bit used is 536870912 (2^29), so the mask stays positive in a 32-bit
        ' Integer.
        GetModuleType = nModule
    End Function

    ''' <summary>
    ''' Switches every settings editor between editable and read-only through its Properties. This
    ''' does not touch Enabled, so GetModuleType still counts a checked box that has been made
    ''' read-only.
    ''' </summary>
    Private Sub ControlReadOnly(bReadOnly As Boolean)
        Me.cbStartupType.Properties.ReadOnly = bReadOnly
        Me.cbPackage.Properties.ReadOnly = bReadOnly
        Me.ckGSTReturn.Properties.ReadOnly = bReadOnly
        Me.ckMultiPricing.Properties.ReadOnly = bReadOnly
        Me.ckInvoicing.Properties.ReadOnly = bReadOnly
        Me.ckDepositPoint.Properties.ReadOnly = bReadOnly
        Me.ckUOM.Properties.ReadOnly = bReadOnly
        Me.ckBOM.Properties.ReadOnly = bReadOnly
        Me.ckDebitCard.Properties.ReadOnly = bReadOnly
        Me.ckCstCentralized.Properties.ReadOnly = bReadOnly
        Me.ckStockDeposit.Properties.ReadOnly = bReadOnly
        Me.ckDepositSelectItem.Properties.ReadOnly = bReadOnly
        Me.ckStoItmSerialNo.Properties.ReadOnly = bReadOnly
        Me.ckMultiLocation.Properties.ReadOnly = bReadOnly
        Me.ckCustomerPoint.Properties.ReadOnly = bReadOnly
        Me.ckMemberPromotion.Properties.ReadOnly = bReadOnly
        Me.ckAdvancePromotion.Properties.ReadOnly = bReadOnly
        Me.ckDepositNoItem.Properties.ReadOnly = bReadOnly
        Me.ckAdvRestFeature.Properties.ReadOnly = bReadOnly
        Me.ckSST.Properties.ReadOnly = bReadOnly
        Me.ckAdvanceCombo.Properties.ReadOnly = bReadOnly
        Me.ckCoupon.Properties.ReadOnly = bReadOnly
        Me.ckStockAssembly.Properties.ReadOnly = bReadOnly
        Me.ckEinvScanQR.Properties.ReadOnly = bReadOnly
    End Sub

    ''' <summary>
    ''' Sets which feature boxes and whether the package combo can be used for the chosen startup
    ''' type. ckCoupon, ckStockAssembly and ckEinvScanQR are never changed here and keep whatever
    ''' Enabled state they already have.
    ''' </summary>
    Private Sub cbStartupType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbStartupType.SelectedIndexChanged
        ' Adds 1 so the case labels use the same 1-based numbering that GenerateNewDB stores in
        ' TCommon comid 43. For example, SelectedIndex 4 becomes case 5.
        Select Case cbStartupType.SelectedIndex + 1
            Case 1, 2, 3, 4 ' Bakery & Cake, Computer & Electronic, General Retail, Sport & Athletic
                Me.ckGSTReturn.Enabled = True
                ' Multi-pricing stays disabled for these four types, so bit 1 can never reach the
                ' mask for them even if the box is checked.
                Me.ckMultiPricing.Enabled = False         'moved item multi-price into hq
                Me.ckInvoicing.Enabled = True
                Me.ckDepositPoint.Enabled = True
                Me.ckUOM.Enabled = True
                Me.ckBOM.Enabled = True
                Me.ckDebitCard.Enabled = True
                Me.ckStockDeposit.Enabled = True
                Me.ckDepositSelectItem.Enabled = True
                Me.ckStoItmSerialNo.Enabled = False
                Me.ckMultiLocation.Enabled = False
                Me.ckCustomerPoint.Enabled = True
                Me.ckMemberPromotion.Enabled = True
                Me.ckAdvancePromotion.Enabled = False
                Me.ckDepositNoItem.Enabled = True
                Me.ckAdvRestFeature.Enabled = True
                Me.ckSST.Enabled = True
                Me.ckAdvanceCombo.Enabled = True
                Me.cbPackage.Enabled = True
            Case 5, 7, 8 ' Wholesale & Supply, Goods & Services, Manufacturer
                Me.ckGSTReturn.Enabled = True
                Me.ckMultiPricing.Enabled = True
                Me.ckInvoicing.Enabled = True
                Me.ckDepositPoint.Enabled = True
                Me.ckUOM.Enabled = True
                Me.ckBOM.Enabled = True
                Me.ckDebitCard.Enabled = True
                Me.ckStockDeposit.Enabled = True
                Me.ckDepositSelectItem.Enabled = True
                Me.ckStoItmSerialNo.Enabled = True
                Me.ckMultiLocation.Enabled = True
                Me.ckCustomerPoint.Enabled = True
                Me.ckMemberPromotion.Enabled = True
                Me.ckAdvancePromotion.Enabled = True
                Me.ckDepositNoItem.Enabled = False
                Me.ckAdvRestFeature.Enabled = False
                Me.ckSST.Enabled = True
                Me.ckAdvanceCombo.Enabled = False
                ' With the package combo disabled, GetModuleType adds no package bit for these
                ' types anyway, since it only does so for indexes 0 to 3.
                Me.cbPackage.Enabled = False
            Case 6 ' Construction & Hardware
                Me.ckGSTReturn.Enabled = True
                Me.ckMultiPricing.Enabled = False
                Me.ckInvoicing.Enabled = False
                Me.ckDepositPoint.Enabled = False
                Me.ckUOM.Enabled = False
                Me.ckBOM.Enabled = False
                Me.ckDebitCard.Enabled = True
                Me.ckStockDeposit.Enabled = True
                Me.ckDepositSelectItem.Enabled = False
                Me.ckStoItmSerialNo.Enabled = False
                Me.ckMultiLocation.Enabled = False
                Me.ckCustomerPoint.Enabled = False
                Me.ckMemberPromotion.Enabled = False
                Me.ckAdvancePromotion.Enabled = False
                Me.ckDepositNoItem.Enabled = False
                Me.ckAdvRestFeature.Enabled = False
                Me.ckSST.Enabled = True
                Me.ckAdvanceCombo.Enabled = False
                Me.cbPackage.Enabled = False
            Case 9, 11  ' Flower & Craft ,Restaurant & Catering
                Me.ckGSTReturn.Enabled = True
                Me.ckMultiPricing.Enabled = True
                Me.ckInvoicing.Enabled = True
                Me.ckDepositPoint.Enabled = False
                Me.ckUOM.Enabled = True
                Me.ckBOM.Enabled = True
                Me.ckDebitCard.Enabled = False
                Me.ckStockDeposit.Enabled = False
                Me.ckDepositSelectItem.Enabled = True
                Me.ckStoItmSerialNo.Enabled = True
                Me.ckMultiLocation.Enabled = True
                Me.ckCustomerPoint.Enabled = True
                Me.ckMemberPromotion.Enabled = True
                Me.ckAdvancePromotion.Enabled = True
                Me.ckDepositNoItem.Enabled = False
                Me.ckAdvRestFeature.Enabled = False
                Me.ckSST.Enabled = True
                Me.ckAdvanceCombo.Enabled = False
                Me.cbPackage.Enabled = False
            ' Case 10 changes nothing, so every box keeps the enabled state left by the previously
            ' selected type. An index of -1 (case 0) or above 10 also falls through with no
            ' change.
            Case 10
                ' C&D
        End Select
    End Sub

    ''' <summary>
    ''' Keeps debit card and deposit point mutually exclusive, but only while _bInit is True. When
    ''' _bInit is False, both can end up checked.
    ''' </summary>
    Private Sub ckDebitCard_CheckedChanged(sender As Object, e As EventArgs) Handles ckDepositPoint.CheckedChanged, ckDebitCard.CheckedChanged
        If _bInit Then
            If sender.Equals(ckDebitCard) Then
                If ckDebitCard.Checked Then
                    ' Unchecking the other box raises this handler again for that box. Its Checked
                    ' is now False, so nothing more happens and the handlers do not loop.
                    ckDepositPoint.Checked = False
                End If
            ElseIf sender.Equals(ckDepositPoint) Then
                If ckDepositPoint.Checked Then
                    ckDebitCard.Checked = False
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Applies the same one-way exclusion to the select-item and no-item deposit boxes, again only
    ''' while _bInit is True.
    ''' </summary>
    Private Sub ckDepositNoItem_CheckedChanged(sender As Object, e As EventArgs) Handles ckDepositSelectItem.CheckedChanged, ckDepositNoItem.CheckedChanged
        If _bInit Then
            If sender.Equals(ckDepositSelectItem) Then
                If ckDepositSelectItem.Checked Then
                    ckDepositNoItem.Checked = False
                End If
            ElseIf sender.Equals(ckDepositNoItem) Then
                If ckDepositNoItem.Checked Then
                    ckDepositSelectItem.Checked = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the script and both TCommon updates ran. Empty combos, a refusal to
    ''' replace an existing database, a failed connection or a failed command all return False.
    ''' Failures are logged through mdLogException.
    ''' </summary>
    Private Function GenerateNewDB(DBName As String) As Boolean
        ' Sets the default result to False, so every Exit Function below returns False.
        GenerateNewDB = False
        Dim szSql As String
        Dim myTable As DataTable = New System.Data.DataTable
        Dim eScalar As Object

        If cbStartupType.EditValue Is Nothing Then
            MsgBox(mdGetLangString("Global", "ProductTypeCannotEmpty", ""), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Return GenerateNewDB
        End If

        ' A package is required only for startup indexes 0 to 3, the same range for which
        ' GetModuleType adds a package bit.
        Select Case cbStartupType.SelectedIndex
            Case 0, 1, 2, 3
                If cbPackage.EditValue Is Nothing Then
                    MsgBox(mdGetLangString("Global", "PackageCannotEmpty", ""), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                    Return GenerateNewDB
                End If
        End Select

        szSql = ""
        If _bCheckDB = True Then
            ' Doubles single quotes so the name stays inside the string literal. The query returns
            ' 1 if master already lists a database with that name and 0 otherwise.
            szSql = "IF EXISTS(SELECT * FROM master.dbo.sysdatabases WHERE name = '" & Replace(DBName, "'", "''") & "') select 1 else select 0"

            Using sqlConn As New clsSQLConn(mdGetMasterSQLConnectString())
                If sqlConn.IsConnOK(False) Then
                    Try
                        eScalar = sqlConn.ExecuteScalar(szSql)
                    Catch ex As Exception
                        mdLogException(ex, False, False, "GenerateNewDB ExecuteScalar ")
                        Exit Function
                    End Try
                Else
                    mdLogException(Nothing, False, False, "SQL Connection Error ")
                    Exit Function
                End If
            End Using

            ' Reached only after a successful query. Any connection or query failure has already
            ' left the function.
            If eScalar = 1 Then
                If MsgBox(mdGetLangString("Global", "DatabaseFoundDoYouWishToDeleteCurrentDatabase", ""), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Exit Function
                End If

                ' Single-user mode with rollback immediate ends other sessions so the drop does
                ' not fail on open connections. Each "]" is doubled so the name stays inside the
                ' bracketed identifier.
                szSql = String.Format("ALTER DATABASE [{0}] SET SINGLE_USER WITH ROLLBACK IMMEDIATE; DROP Database [{1}]; ", Replace(DBName, "]", "]]"), Replace(DBName, "]", "]]"))
                Using sqlConn As New clsSQLConn(mdGetMasterSQLConnectString())
                    If sqlConn.IsConnOK(False) Then
                        Try
                            sqlConn.ExecString(szSql)
                        Catch ex As Exception
                            mdLogException(ex, False, False, "GenerateNewDB Drop database")
                            Exit Function
                        End Try
                    Else
                        mdLogException(Nothing, False, False, "SQL Connection Error ")
                        Exit Function
                    End If
                End Using
            End If
        End If

        ' Loads the creation script from the resources. The script takes the database name as
        ' format item {0}.
        szGenNewDatabase = My.Resources.ResourceManager.GetString("SQL_GenNewDatabase", My.Resources.Culture)
        szSql = String.Format(szGenNewDatabase, DBName) & vbCrLf
        ' Comid 43 of branch gnBchid receives the 1-based startup type, e.g. SelectedIndex 2 is
        ' stored as 3.
        szSql = szSql & " Update [" & Replace(DBName, "]", "]]") & "]..TCommon Set comInt32=" & cbStartupType.SelectedIndex + 1 & " where comid=" & 43 & " and bchid=" & gnBchid & "; "
        ' Comid 53 of the same branch receives the feature and package mask built from the current
        ' check boxes and combos.
        szSql = szSql & " Update [" & Replace(DBName, "]", "]]") & "]..TCommon Set comInt32=" & GetModuleType() & " where comid=" & 53 & " and bchid=" & gnBchid & "; "

        ' The script and both updates go in one batch on a master connection. A failure anywhere
        ' in it logs the error and returns False.
        Using sqlConn As New clsSQLConn(mdGetMasterSQLConnectString())
            If sqlConn.IsConnOK(False) Then
                Try
                    sqlConn.ExecString(szSql)
                Catch ex As Exception
                    mdLogException(ex, False, False, "GenerateNewDB Gen New database")
                    Exit Function
                End Try
            Else
                mdLogException(Nothing, False, False, "SQL Connection Error ")
                Exit Function
            End If
        End Using
        ' The pool keeps the refused login of the database that was missing for some seconds: the
        ' program's next connection to it (the start's settings, the login) is to find it there.
        System.Data.SqlClient.SqlConnection.ClearAllPools()

        ' Reached only after the batch ran and the connection pools were cleared.
        GenerateNewDB = True
    End Function

End Class
