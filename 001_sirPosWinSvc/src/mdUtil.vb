' Collects general helpers for the application. Form events are logged to the database on
' background tasks, and temp file and folder names are built from the current time. Text is
' normalized, and mdLong and mdVal parse numbers leniently after subGetVal filters the input. A
' counted wait cursor on fMain is shared by mdWait, mdWaitReset, mdIsWait and mdMdiShow, so every
' mdWait() must be matched by an mdWait(False). The rest extracts and counts CR-separated lines
' and converts data to Newtonsoft JSON tokens.
Imports System.IO
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Module mdUtil

    ''' <summary>
    ''' Nesting depth of mdWait calls; the cursor changes only when it passes through zero.
    ''' </summary>
    Dim lWaitCursorCnt As Long = 0

    Public Sub mdEventLogging(Parent As Form, bIsForm As Boolean)
        Try
            If bIsForm Then
                ' The title is captured now, so the close log uses the same name even if the title
                ' changes later.
                Dim FormName As String = Parent.Text
                Task.Run(Sub()
                             clsDBExec.DoDBLog(mdConst.enumDBLog.LogFormLoaded, $"{FormName}")
                         End Sub)
                'add event when form is closed
                AddHandler Parent.FormClosed,
                    Sub()
                        Task.Run(Sub()
                                     clsDBExec.DoDBLog(mdConst.enumDBLog.LogFormClosed, $"{FormName}")
                                 End Sub)
                    End Sub
            End If


            ButtonClickEvent(Parent.Controls)

        Catch ex As Exception
            clsCommon.LogException("mdUtil.mdEventLogging.Error : ", ex)
        End Try
    End Sub

    Public Sub ButtonClickEvent(controls As Control.ControlCollection)

        ' Recurses depth-first into every control that has children.
        For Each c As Control In controls
            If c.Controls.Count > 0 Then
                ButtonClickEvent(c.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The name is zero-padded hex fields concatenated without separators. For example, ms 255,
    ''' minute 10 and hour 14 give 0FF, 0A and 0E. Calls within the same millisecond produce the same name.
    ''' </summary>
    Public Function mdCreateTmpFolder() As String
        Dim szFile, szTmpPath As String
        Dim lMilSec, lNow As Integer

        lMilSec = Now.Millisecond
        lNow = Now.Minute
        szTmpPath = mdGetTmpPath()
        szFile = szTmpPath & "~BA" & Hex(lMilSec).PadLeft(3, "0"c) &
                    Hex(lNow).PadLeft(2, "0"c) &
                    Hex(Now.Hour).PadLeft(2, "0"c) &
                    Hex(Now.Day).PadLeft(2, "0"c) &
                    Hex(Now.Month) &
                    Hex(Now.Year)
        ' The returned path ends with a backslash so a file name can be appended directly.
        MkDir(szFile)
        mdCreateTmpFolder = szFile & "\"
    End Function

    Public Function mdGetTmpFileName() As String
        Dim szFile, szTmpPath As String
        Dim lMilSec, lNow As Integer

        lMilSec = Now.Millisecond
        lNow = Now.Minute
        szTmpPath = mdGetTmpPath()
        ' Same naming as mdCreateTmpFolder with a "~t" prefix. The month stays one hex digit (1 to
        ' C) without padding, and nothing is created on disk.
        szFile = szTmpPath & "~t" & Hex(lMilSec).PadLeft(3, "0"c) &
                    Hex(lNow).PadLeft(2, "0"c) &
                    Hex(Now.Hour).PadLeft(2, "0"c) &
                    Hex(Now.Day).PadLeft(2, "0"c) &
                    Hex(Now.Month) &
                    Hex(Now.Year)
        mdGetTmpFileName = szFile
    End Function

    Public Function mdGetTmpPath() As String
        Dim szTmpPath As String
        szTmpPath = Path.GetTempPath

        ' Guarantees a trailing backslash so callers can concatenate file names.
        If Right(szTmpPath, 1) <> "\" Then szTmpPath &= "\"
        mdGetTmpPath = szTmpPath
    End Function

    Public Function mdGetDateFormat() As String
        Dim szShortFormat As String = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
        Dim szDateSeparator As String = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.DateSeparator

        ' Only the first and last letters of the culture's short pattern are checked, and the
        ' result uses fixed widths. For example, "d/M/yyyy" starts with D and ends with Y, so it
        ' becomes "dd/MM/yyyy" with the culture's separator.
        If szShortFormat.ToUpper.StartsWith("Y") AndAlso szShortFormat.ToUpper.EndsWith("D") Then
            mdGetDateFormat = "yyyy" & szDateSeparator & "MM" & szDateSeparator & "dd"
        ElseIf szShortFormat.ToUpper.StartsWith("D") AndAlso szShortFormat.ToUpper.EndsWith("Y") Then
            mdGetDateFormat = "dd" & szDateSeparator & "MM" & szDateSeparator & "yyyy"
        ElseIf szShortFormat.ToUpper.StartsWith("M") AndAlso szShortFormat.ToUpper.EndsWith("Y") Then
            mdGetDateFormat = "MM" & szDateSeparator & "dd" & szDateSeparator & "yyyy"
        Else
            ' An unmatched pattern gives "", and mdGetDateFormatted then gets DateTime's general
            ' format for an empty format string.
            mdGetDateFormat = ""
        End If
    End Function

    Public Function mdGetDateFormatted(dtDate As Date) As String
        Return dtDate.ToString(mdGetDateFormat)
    End Function

    Public Sub mdEnabledCtrl(ByVal obj As Object, Optional ByVal bEnable As Boolean = True)
    End Sub

    Public Sub mdClrTextCtrl(ByVal obj As Object)
    End Sub

    Public Sub mdTrimTextCtrl(ByVal obj As Object)
        ' Buttons, radio buttons and check boxes are left untouched.
        If TypeOf obj Is Button OrElse
            TypeOf obj Is RadioButton OrElse
            TypeOf obj Is CheckBox Then
            Exit Sub
        ElseIf TypeOf obj Is TextBox Then
            With obj
                mdTrim(.Text)
            End With
        ElseIf TypeOf obj Is ComboBox OrElse
                TypeOf obj Is DateTimePicker OrElse
                TypeOf obj Is Label OrElse
                TypeOf obj Is TabControl OrElse
                TypeOf obj Is TabPage OrElse
                TypeOf obj Is Panel Then

        End If
    End Sub
    Public Sub mdTrim(ByRef str As String)
        Dim strTrim As String

        strTrim = str.Trim
        ' A single Replace pass only halves runs of spaces, so it repeats: three spaces become
        ' two, then one. Tabs and other whitespace inside the string are kept.
        While InStr(strTrim, "  ") <> 0
            strTrim = strTrim.Replace("  ", " ")
        End While
        str = strTrim
    End Sub
    Public Function mdTrimRet(ByVal str As Object) As String
        Dim strTrim As String

        ' DBNull and Nothing both become an empty string; anything else goes through CStr before
        ' the same trimming and collapsing as mdTrim.
        If str Is DBNull.Value Then
            Return String.Empty
        ElseIf str Is Nothing Then
            Return String.Empty
        End If

        strTrim = CStr(str).Trim()
        While InStr(strTrim, "  ") <> 0
            strTrim = strTrim.Replace("  ", " ")
        End While
        Return strTrim
    End Function

    Public Function mdTrimNoSp(ByVal str As Object) As String
        Dim strTrim As String
        Dim yCnt As Integer = 0

        ' DBNull and Nothing give an empty string; otherwise every space character is removed, not
        ' just repeated ones.
        If str Is DBNull.Value Then
            Return String.Empty
        ElseIf str Is Nothing Then
            Return String.Empty
        End If

        strTrim = CStr(str).Trim()
        For yCnt = 0 To 2
            While InStr(strTrim, " ") <> 0
                strTrim = strTrim.Replace(" ", "")
            End While
        Next
        Return strTrim
    End Function

    ''' <summary>
    ''' Keeps digits, only the first '.', and '-' only when nothing has been kept yet. For example,
    ''' "-12.3.4abc" becomes "-12.34", and "5-3" becomes "53".
    ''' </summary>
    Private Sub subGetVal(ByRef str As String)
        Dim c As Char
        Dim szCmp As String = ""
        Dim yCnt As Integer
        Dim iPoint As Integer = 0

        For yCnt = 0 To str.Length - 1
            c = str(yCnt)

            Select Case c
                Case "."
                    If iPoint = 0 Then
                        iPoint += 1
                        szCmp += c
                    End If
                Case "-"
                    If szCmp = "" Then szCmp += c
                Case Else
                    If Char.IsNumber(c) Then szCmp += c
            End Select
        Next

        ' A sign or point with no digits would not parse, so these become "0"; an all-rejected
        ' input stays "" and the callers turn it into "0".
        If szCmp = "." Then
            szCmp = "0"
        ElseIf szCmp = "-" Then
            szCmp = "0"
        ElseIf szCmp = "-." Then
            szCmp = "0"
        End If

        str = szCmp
    End Sub

    Public Function mdLong(Value As Object) As Long

        Select Case VarType(Value)
            Case VariantType.String
                If Value.Length = 0 Then
                    mdLong = 0
                Else
                    Dim szStr As String = CStr(Value)

                    subGetVal(szStr)
                    If szStr = "" Then szStr = "0"
                    ' Parsed as Decimal with the invariant culture, then CLng rounds half to even:
                    ' "2.5" gives 2 and "3.5" gives 4.
                    mdLong = CLng(Decimal.Parse(szStr, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture))
                End If
            Case VariantType.Integer,
                VariantType.Single,
                VariantType.Double,
                VariantType.Decimal,
                VariantType.Byte,
                VariantType.Long
                mdLong = CLng(Value)
            Case VariantType.Date
                mdLong = CLng(Value)
            Case VariantType.Boolean
                mdLong = CLng(Value)
            Case VariantType.Null
                mdLong = 0
            ' DBNull and unlisted types give 0 instead of throwing.
            Case Else
                mdLong = 0
        End Select
    End Function

    Public Function mdVal(Value As Object) As Double

        Select Case VarType(Value)
            Case VariantType.String
                If Value.Length = 0 Then
                    mdVal = 0
                Else
                    Dim szStr As String = CStr(Value)

                    subGetVal(szStr)
                    If szStr = "" Then szStr = "0"
                    ' Same filtering as mdLong but without rounding: "-12.3.4abc" gives -12.34.
                    ' SharedMemory uses this to read PIDs from text.
                    mdVal = Double.Parse(szStr, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
                End If
            Case VariantType.Integer,
                VariantType.Single,
                VariantType.Double,
                VariantType.Decimal,
                VariantType.Byte,
                VariantType.Long
                mdVal = CDbl(Value)
            Case VariantType.Date
                mdVal = CDbl(Value)
            Case VariantType.Boolean
                mdVal = CDbl(Value)
            Case VariantType.Null
                mdVal = 0
            Case Else
                mdVal = 0
        End Select
    End Function

    Public Function mdStr(Value As Object) As String

        Try
            Select Case VarType(Value)
                Case VariantType.String
                    mdStr = Value.ToString.Trim
                Case VariantType.Integer,
                    VariantType.Single,
                    VariantType.Double,
                    VariantType.Decimal,
                    VariantType.Byte,
                    VariantType.Long
                    mdStr = Value.ToString
                Case VariantType.Date
                    ' Dates use gszDateTimeShortSecondFormat; DBNull and unlisted types become "".
                    mdStr = Format(Value, mdConst.gszDateTimeShortSecondFormat)
                Case VariantType.Boolean
                    mdStr = Value.ToString()
                Case VariantType.Null
                    mdStr = ""
                Case Else
                    mdStr = ""
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function mdMdiShow(fMdi As Form) As Form

        ' The wait cursor is counted, so showing a form from inside another mdWait section keeps
        ' the cursor until the outer section ends.
        mdWait()
        fMdi.MdiParent = fMain
        ' The child form is sized 8 pixels smaller than the main client area in each direction.
        fMdi.Height = fMain.ClientSize.Height - 8
        fMdi.Width = fMain.ClientSize.Width - 8
        fMdi.Icon = My.Resources.icoMain
        fMdi.WindowState = FormWindowState.Minimized
        fMdi.Show()
        fMdi.WindowState = FormWindowState.Maximized
        mdMdiShow = fMdi
        mdWait(False)
    End Function

    Public Sub mdWait(Optional ByVal bWait As Boolean = True)

        If fMain Is Nothing Then Exit Sub
        If bWait Then
            ' Only the outermost call switches the cursor. After two mdWait() calls and one
            ' mdWait(False) the count is 1 and the wait cursor stays.
            If lWaitCursorCnt = 0 Then
                fMain.Cursor = Cursors.WaitCursor
                Cursor.Current = Cursors.WaitCursor
            End If
            lWaitCursorCnt += 1
        Else
            ' An extra mdWait(False) pushes the count below zero, and the next mdWait() then
            ' doesn't show the wait cursor; mdWaitReset restores zero.
            lWaitCursorCnt -= 1

            If lWaitCursorCnt = 0 Then
                fMain.Cursor = Cursors.Default
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears any nesting left unbalanced and restores the default cursor at once.
    ''' </summary>
    Public Sub mdWaitReset()
        lWaitCursorCnt = 0
        If Not fMain Is Nothing Then
            fMain.Cursor = Cursors.Default
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Public Function mdIsWait() As Boolean

        If lWaitCursorCnt = 0 Then
            mdIsWait = False
        Else
            mdIsWait = True
        End If
    End Function

    Public Function mdGetLineStr(szStr As String, lNum As Long) As String
        Dim lCntLen As Integer = 1
        Dim lCntChr As Integer = 1
        Dim lLen As Integer
        Dim lCnt As Long

        If lNum = 1 Then
            lCntChr = InStr(lCntChr, szStr, Chr(13))

            If lCntChr > 0 Then
                mdGetLineStr = Microsoft.VisualBasic.Left(szStr, lCntChr - 1)
            Else
                mdGetLineStr = szStr
            End If
            Exit Function
        End If
        ' Walks CR to CR. For "ab\r\ncd\r\nef" and lNum 2, the CRs are at 3 and 7, lCntLen becomes
        ' 3 + 2 = 5, and Mid returns "cd".
        For lCnt = 1 To lNum Step 1
            lCntLen = lCntChr
            lCntChr += 1
            lCntChr = InStr(lCntChr, szStr, Chr(13))
            If lCntChr = 0 Then
                Exit For
            End If
        Next
        ' Skipping two characters assumes CRLF line ends.
        lCntLen += 2
        If lCntChr > 0 Then
            lLen = lCntChr - lCntLen
            mdGetLineStr = Microsoft.VisualBasic.Mid(szStr, lCntLen, lLen)
        Else
            ' No CR follows, so the rest of the string is returned; an lNum past the last line
            ' also returns the last line.
            lLen = Len(szStr) - lCntLen + 1
            mdGetLineStr = Microsoft.VisualBasic.Right(szStr, lLen)
        End If
    End Function

    Public Function mdRemoveLineChr(szStr As String) As String
        Dim szResult As String = szStr
        Dim newStr As String
        Dim lCntChr As Integer

        lCntChr = 1
        Do While (1)
            ' The search restarts from position 1 after each removal, so every LF goes and CR is
            ' kept: "a\r\nb" becomes "a\rb".
            lCntChr = InStr(1, szResult, Chr(10))
            If lCntChr <= 0 Then
                Exit Do
            End If

            newStr = Microsoft.VisualBasic.Left(szResult, lCntChr - 1) &
                        Microsoft.VisualBasic.Right(szResult, Len(szResult) - lCntChr)
            szResult = newStr
        Loop
        mdRemoveLineChr = szResult
    End Function

    Public Function mdCalLine(szStr As String) As Long
        Dim lCntChr As Integer = 0
        Dim lCntLen As Long = 0

        ' The count is CRs plus one, so "" gives 1 and "ab\r\ncd" gives 2.
        Do
            lCntLen += 1
            lCntChr += 1
            lCntChr = InStr(lCntChr, szStr, Chr(13))
        Loop While lCntChr <> 0

        mdCalLine = lCntLen
    End Function

    Public Function mdDataTableToJToken(ByVal dt As DataTable) As JToken
        ' Json.NET writes a DataTable as an array with one object per row, keyed by column name.
        Return JToken.Parse(JsonConvert.SerializeObject(dt))
    End Function

    Public Function mdEmptyArray() As JToken
        ' Each call parses a new token, so callers can add to the result without affecting other
        ' callers.
        Return JToken.Parse("[]")
    End Function

    Public Function mdEmptyObject() As JToken
        Return JToken.Parse("{}")
    End Function

    Public Function mdCastVal(Value As Object) As JToken
        Return JToken.FromObject(Value)
    End Function
End Module
