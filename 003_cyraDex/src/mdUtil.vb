' Shared helpers for a WinForms app: timestamp-named temp folders and file names, a date format
' from the current culture, form and button event logging, per-type control toggling and clearing,
' whitespace cleanup, loose conversion of values to numbers and strings, MDI child display under
' fMain with a counted wait cursor, carriage-return line handling, and JSON tokens. mdLong and
' mdVal both pass strings through subGetVal first, so free text becomes a number instead of a
' parse error. The only module state is the wait-cursor counter, so each mdWait() must be matched
' by mdWait(False), with mdWaitReset available when they fall out of step.
Imports CtrlLock
Imports CtrlLlsen
Imports System.Runtime.InteropServices
Imports CButtonLib
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.Reflection

Module mdUtil
    ''' <summary>
    ''' Nesting depth of mdWait calls; the cursor changes only when the count moves between 0 and 1.
    ''' It has no floor: an extra mdWait(False) takes it to -1, and the next mdWait() then brings it
    ''' to 0 without showing the wait cursor, until mdWaitReset zeroes it.
    ''' </summary>
    Private lWaitCursorCnt As Long = 0

    ''' <summary>
    ''' Returns the new folder with a trailing backslash so callers can append file names directly.
    ''' </summary>
    Public Function mdCreateTmpFolder() As String
        Dim szDir As String

        Dim lMs As Integer
        Dim lM As Integer
        Dim szTmp As String

        ' As a worked example, millisecond 250 gives "0FA", minute 5 gives "05" and hour 14 gives
        ' "0E"; month is at most 12, so its unpadded hex is always one digit.
        lMs = Now().Millisecond
        lM = Now().Minute
        szTmp = mdGetTmpPath()
        ' The name is the hex of millisecond, minute, hour, day, month and year joined, each
        ' field but the last two zero-padded. Two calls in the same millisecond give the same name,
        ' and MkDir then throws because the folder exists.
        szDir = szTmp & "~BA" & Hex(lMs).PadLeft(3, "0"c) & Hex(lM).PadLeft(2, "0"c) & Hex(Now().Hour).PadLeft(2, "0"c) & Hex(Now().Day).PadLeft(2, "0"c) & Hex(Now().Month) & Hex(Now().Year)
        MkDir(szDir)
        mdCreateTmpFolder = szDir & "\"
    End Function

    ''' <summary>
    ''' Uses the same timestamp pattern as mdCreateTmpFolder with a "~t" prefix but creates nothing
    ''' on disk, so two calls in the same millisecond return the same name.
    ''' </summary>
    Public Function mdGetTmpFileName() As String
        Dim szFileName As String
        Dim lMs As Integer
        Dim lM As Integer
        Dim szTmp As String
        lMs = Now().Millisecond
        lM = Now().Minute
        szTmp = mdGetTmpPath()
        szFileName = szTmp & "~t" & Hex(lMs).PadLeft(3, "0"c) & Hex(lM).PadLeft(2, "0"c) & Hex(Now().Hour).PadLeft(2, "0"c) & Hex(Now().Day).PadLeft(2, "0"c) & Hex(Now().Month) & Hex(Now().Year)
        mdGetTmpFileName = szFileName
    End Function

    Public Function mdGetTmpPath() As String
        Dim szTmpPath As String
        szTmpPath = Path.GetTempPath()
        ' Guarantees the trailing separator that both name builders concatenate onto.
        If Right(szTmpPath, 1) <> "\" Then
            szTmpPath += "\"
        End If
        Return szTmpPath
    End Function

    ''' <summary>
    ''' Looks only at the first and last letters of the culture's short date pattern and maps them
    ''' to one of three fixed layouts, keeping the culture's separator. For example, "M/d/yyyy"
    ''' starts with M and ends with y, giving "MM/dd/yyyy".
    ''' </summary>
    Public Function mdGetDateFormat() As String
        Dim sDateFormat As String = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
        Dim sDateSeparator As String = Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.DateSeparator
        If sDateFormat.ToUpper().StartsWith("Y") AndAlso sDateFormat.ToUpper().EndsWith("D") Then
            Return "yyyy" & sDateSeparator & "MM" & sDateSeparator & "dd"
        ElseIf sDateFormat.ToUpper().StartsWith("D") AndAlso sDateFormat.ToUpper().EndsWith("Y") Then
            Return "dd" & sDateSeparator & "MM" & sDateSeparator & "yyyy"
        ElseIf sDateFormat.ToUpper().StartsWith("M") AndAlso sDateFormat.ToUpper().EndsWith("Y") Then
            Return "MM" & sDateSeparator & "dd" & sDateSeparator & "yyyy"
        Else
            ' A pattern matching none of the three, such as one ending in a period, yields an
            ' empty string.
            Return ""
        End If
    End Function

    Public Function mdGetDateFormatted(dtDate As DateTime) As String
        ' An empty format from mdGetDateFormat makes DateTime.ToString fall back to the general
        ' "G" format, which includes the time.
        Return dtDate.ToString(mdGetDateFormat())
    End Function

    ''' <summary>
    ''' Logs the form's load at once and its close through a FormClosed handler, each on a
    ''' background task so the database call does not run on the UI thread.
    ''' </summary>
    Public Sub mdEventLogging(Parent As Form, bIsForm As Boolean)
        Try
            If bIsForm Then
                ' The caption is captured here, so the close entry reports the title the form had
                ' at this call even if Text changes later.
                Dim szFormText As String = Parent.Text
                Task.Run(Sub() clsDBExec.DoDBLog(mdConst.enumDBLog.LogFormLoaded, String.Format("{0}", szFormText), 0, "", "", ""))
                AddHandler Parent.FormClosed, Sub(s, e) Task.Run(Sub() clsDBExec.DoDBLog(mdConst.enumDBLog.LogFormClosed, String.Format("{0}", szFormText), 0, "", "", ""))
            End If
            ButtonClickEvent(Parent.Controls)
        Catch ex As Exception
            ' Exceptions are logged and swallowed, so a logging failure never stops the form from
            ' loading.
            clsCommon.LogException("mdUtil.mdEventLogging.Error : ", ex, "")
        End Try
    End Sub ' mdEventLogging

    ''' <summary>
    ''' Recurses into every control that has children and hooks only childless Button, CButton and
    ''' SimpleButton controls. Running it twice on the same controls attaches the handler twice, so
    ''' each click is logged twice.
    ''' </summary>
    Public Sub ButtonClickEvent(controls As Control.ControlCollection)
        For Each Ctrl As Control In controls
            If Ctrl.Controls.Count > 0 Then
                ButtonClickEvent(Ctrl.Controls)
            ElseIf TypeOf Ctrl Is Button OrElse TypeOf Ctrl Is CButton OrElse TypeOf Ctrl Is DevExpress.XtraEditors.SimpleButton Then
                AddHandler Ctrl.Click, AddressOf ButtonEx.LogButtonClick
            End If
        Next
    End Sub

    ''' <summary>
    ''' "Enable" means different things per type: buttons, radio buttons and check boxes are shown
    ''' or hidden, text boxes toggle ReadOnly, and most others toggle Enabled. Types with empty
    ''' branches and unlisted types are left unchanged. Member access on obj is late-bound.
    ''' </summary>
    Public Sub mdEnabledCtrl(obj As Object, Optional bEnable As Boolean = True)
        Dim iEnabled As Boolean
        If bEnable = True Then iEnabled = True Else iEnabled = False
        If TypeOf obj Is Button Then
            obj.Visible = iEnabled
        ElseIf TypeOf obj Is RadioButton Then
            obj.Visible = iEnabled
        ElseIf TypeOf obj Is CheckBox Then
            obj.Visible = iEnabled
        ElseIf TypeOf obj Is TextBox Then
            obj.ReadOnly = Not iEnabled
        ElseIf TypeOf obj Is ComboBox Then
            obj.Enabled = iEnabled
        ElseIf TypeOf obj Is CtrlLock.CtrlLock Then
            ' CtrlEnable and TabStop move together, so a disabled CtrlLock is also skipped by the
            ' Tab key.
            obj.CtrlEnable = iEnabled
            obj.TabStop = iEnabled
        ElseIf TypeOf obj Is DateTimePicker Then
            obj.Enabled = iEnabled
        ElseIf TypeOf obj Is Label Then
        ElseIf TypeOf obj Is TabControl Then
        ElseIf TypeOf obj Is TabPage Then
        ElseIf TypeOf obj Is Panel Then
        ElseIf TypeOf obj Is GroupBox Then
        ElseIf TypeOf obj Is NumericUpDown Then
            obj.Enabled = iEnabled
        ElseIf TypeOf obj Is DataGrid Then
            obj.Enabled = iEnabled
        ElseIf TypeOf obj Is HScrollBar Then
        ElseIf TypeOf obj Is VScrollBar Then
        ElseIf TypeOf obj Is CtrlLlsen.ctrlDatePicker Then
            CType(obj, CtrlLlsen.ctrlDatePicker).ReadOnlyCtrl = Not iEnabled
        ElseIf TypeOf obj Is PictureBox Then
        End If
    End Sub

    ''' <summary>
    ''' Clears only text boxes, combo boxes and ctrlDatePicker, and resets NumericUpDown to 0; every
    ''' other type is untouched.
    ''' </summary>
    Public Sub mdClrTextCtrl(obj As Object)
        If TypeOf obj Is Button Then
        ElseIf TypeOf obj Is RadioButton Then
        ElseIf TypeOf obj Is CheckBox Then
        ElseIf TypeOf obj Is TextBox Then
            obj.Text = ""
        ElseIf TypeOf obj Is ComboBox Then
            obj.Text = ""
        ElseIf TypeOf obj Is CtrlLlsen.ctrlDatePicker Then
            obj.Text = ""
        ElseIf TypeOf obj Is CtrlLock.CtrlLock Then
        ElseIf TypeOf obj Is PictureBox Then
        ElseIf TypeOf obj Is DateTimePicker Then
        ElseIf TypeOf obj Is Label Then
        ElseIf TypeOf obj Is TabControl Then
        ElseIf TypeOf obj Is TabPage Then
        ElseIf TypeOf obj Is Panel Then
        ElseIf TypeOf obj Is NumericUpDown Then
            ' Throws ArgumentOutOfRangeException when the control's Minimum is above 0 or its
            ' Maximum below 0.
            obj.Value = 0
        End If
    End Sub

    Public Sub mdTrimTextCtrl(obj As Object)
        If TypeOf obj Is Button Then
        ElseIf TypeOf obj Is RadioButton Then
        ElseIf TypeOf obj Is CheckBox Then
        ElseIf TypeOf obj Is TextBox Then
            mdTrim(obj.Text)
        ElseIf TypeOf obj Is ComboBox Then
        ElseIf TypeOf obj Is DateTimePicker Then
        ElseIf TypeOf obj Is Label Then
        ElseIf TypeOf obj Is TabControl Then
        ElseIf TypeOf obj Is TabPage Then
        ElseIf TypeOf obj Is Panel Then
        End If
    End Sub

    ''' <summary>
    ''' Trims both ends, then repeats the double-space replace until none is left, because one
    ''' Replace pass only halves a run. Five spaces become three, then two, then one. Tabs and other
    ''' whitespace inside the text are kept.
    ''' </summary>
    Public Sub mdTrim(ByRef str As String)
        Dim szTrim As String
        szTrim = str.Trim()
        Do Until InStr(szTrim, "  ") = 0
            szTrim = szTrim.Replace("  ", " ")
        Loop
        str = szTrim
    End Sub

    ''' <summary>
    ''' Same collapsing as mdTrim, but returns the result and maps DBNull and Nothing to "", so raw
    ''' database field values can be passed in.
    ''' </summary>
    Public Function mdTrimRet(str As Object) As String
        Dim szTrim As String
        If str Is DBNull.Value Then
            mdTrimRet = ""
        ElseIf str Is Nothing Then
            mdTrimRet = ""
        Else
            szTrim = CStr(str).Trim()
            Do Until InStr(szTrim, "  ") = 0
                szTrim = szTrim.Replace("  ", " ")
            Loop
            mdTrimRet = szTrim
        End If
    End Function

    ''' <summary>
    ''' Keeps only digits, the first '.', and a '-' seen before anything else is kept. For example,
    ''' "Rs -1,234.5.6" becomes "-1234.56": letters, spaces, the comma and the second point are
    ''' dropped. A comma used as the decimal separator is lost, so "1,5" becomes "15".
    ''' </summary>
    Private Sub subGetVal(ByRef str As String)
        Dim c As Char
        Dim l As Integer
        Dim iPoint As Integer
        Dim szNum As String = ""

        szNum = ""
        l = str.Length() - 1
        iPoint = 0
        For j = 0 To l
            c = str(j)
            If c = "." Then
                If iPoint = 0 Then
                    iPoint += 1
                    szNum = szNum & c
                End If
            ElseIf c = "-" Then
                If szNum = "" Then
                    szNum = szNum & c
                End If
            Else
                ' Char.IsNumber also accepts Unicode numerics such as '½', which the later Parse
                ' calls reject with a FormatException.
                If Char.IsNumber(c) Then
                    szNum = szNum & c
                End If
            End If
        Next
        ' A lone sign or point with no digits would fail to parse, so it becomes "0".
        If szNum = "." Then szNum = "0"
        If szNum = "-" Then szNum = "0"
        If szNum = "-." Then szNum = "0"
        str = szNum
    End Sub

    ''' <summary>
    ''' Strings are cleaned by subGetVal, parsed as Decimal with the invariant culture, and then
    ''' rounded by CLng using banker's rounding: "2.5" gives 2 and "3.5" gives 4. Values beyond the
    ''' Long range throw OverflowException.
    ''' </summary>
    Public Function mdLong(Value As Object) As Long
        Dim c As String
        Dim s As Long
        Select Case VarType(Value)
            Case VariantType.String
                If Value.Length = 0 Then
                    mdLong = 0
                Else
                    c = CStr(Value)
                    subGetVal(c)
                    ' The cleaned string is empty when the input held no digits, for example
                    ' "abc".
                    If c = "" Then c = "0"
                    s = CLng(Decimal.Parse(c, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture))
                    mdLong = s
                End If
            Case VariantType.Integer
                mdLong = CLng(Value)
            Case VariantType.Single
                mdLong = CLng(Value)
            Case VariantType.Double
                mdLong = CLng(Value)
            Case VariantType.Decimal
                mdLong = CLng(Value)
            Case VariantType.Date
                mdLong = CLng(Value)
            Case VariantType.Byte
                mdLong = CLng(Value)
            Case VariantType.Long
                mdLong = CLng(Value)
            ' VB converts True to -1, not 1.
            Case VariantType.Boolean
                mdLong = CLng(Value)
            Case VariantType.Null
                mdLong = 0
            Case Else
                mdLong = 0
        End Select
    End Function

    ''' <summary>
    ''' Follows the same path as mdLong but parses as Double, so fractions are kept; True again
    ''' becomes -1, and unlisted types and DBNull give 0.
    ''' </summary>
    Public Function mdVal(Value As Object) As Double
        Dim c As String
        Dim s As Double
        Select Case VarType(Value)
            Case VariantType.String
                If Value.Length = 0 Then
                    mdVal = 0
                Else
                    c = CStr(Value)
                    subGetVal(c)
                    If c = "" Then c = "0"
                    s = Double.Parse(c, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
                    mdVal = s
                End If
            Case VariantType.Integer
                mdVal = CDbl(Value)
            Case VariantType.Single
                mdVal = CDbl(Value)
            Case VariantType.Double
                mdVal = CDbl(Value)
            Case VariantType.Decimal
                mdVal = CDbl(Value)
            Case VariantType.Date
                mdVal = CDbl(Value)
            Case VariantType.Byte
                mdVal = CDbl(Value)
            Case VariantType.Long
                mdVal = CDbl(Value)
            Case VariantType.Boolean
                mdVal = CDbl(Value)
            Case VariantType.Null
                mdVal = 0
            Case Else
                mdVal = 0
        End Select
    End Function

    ''' <summary>
    ''' Strings are trimmed at the ends but not collapsed, and numbers use ToString in the current
    ''' culture. Dates use mdConst.gszDateTimeShortSecondFormat, and DBNull, Nothing and unlisted
    ''' types give "".
    ''' </summary>
    Public Function mdStr(Value As Object) As String
        Try
            Select Case VarType(Value)
                Case VariantType.String
                    mdStr = Value.ToString().Trim()
                Case VariantType.Integer
                    mdStr = Value.ToString()
                Case VariantType.Single
                    mdStr = Value.ToString()
                Case VariantType.Double
                    mdStr = Value.ToString()
                Case VariantType.Decimal
                    mdStr = Value.ToString()
                Case VariantType.Date
                    mdStr = Format(Value, mdConst.gszDateTimeShortSecondFormat)
                Case VariantType.Byte
                    mdStr = Value.ToString()
                Case VariantType.Long
                    mdStr = Value.ToString()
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

    ''' <summary>
    ''' Wraps the work in an mdWait pair; if anything in between throws, the counter stays raised
    ''' until mdWaitReset runs. The child is sized 8 pixels smaller than fMain's client area and
    ''' returned so the call can be chained.
    ''' </summary>
    Public Function mdMdiShow(fMdi As Form) As Form
        mdWait()
        fMdi.MdiParent = fMain
        fMdi.Height = fMain.ClientSize.Height - 8
        fMdi.Width = fMain.ClientSize.Width - 8
        fMdi.Icon = My.Resources.icoMain
        fMdi.WindowState = FormWindowState.Minimized
        fMdi.Show()
        fMdi.WindowState = FormWindowState.Maximized
        mdMdiShow = fMdi
        mdWait(False)
    End Function

    ''' <summary>
    ''' Returns before touching the counter while fMain is Nothing, so calls made before the main
    ''' form exists are not counted. Setting Cursor.Current changes the pointer immediately, while
    ''' fMain.Cursor keeps it over the form.
    ''' </summary>
    Public Sub mdWait(Optional bWait As Boolean = True)
        If fMain Is Nothing Then Exit Sub
        If bWait = True Then
            If lWaitCursorCnt = 0 Then
                fMain.Cursor = Cursors.WaitCursor
                Cursor.Current = Cursors.WaitCursor
            End If
            lWaitCursorCnt += 1
        Else
            lWaitCursorCnt -= 1
            If lWaitCursorCnt = 0 Then
                fMain.Cursor = Cursors.Default
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub
    ''' <summary>
    ''' Zeroes the counter before the fMain check, so the count is reset even when there is no main
    ''' form.
    ''' </summary>
    Public Sub mdWaitReset()
        lWaitCursorCnt = 0
        If fMain Is Nothing Then Exit Sub
        fMain.Cursor = Cursors.Default
        Cursor.Current = Cursors.Default
    End Sub
    Public Function mdIsWait() As Boolean
        If lWaitCursorCnt = 0 Then
            mdIsWait = False
        Else
            mdIsWait = True
        End If
    End Function
    ''' <summary>
    ''' Returns the 1-based line lNum, splitting on CR and skipping the character after each CR as
    ''' the LF. For "ab\r\ncd\r\nef" and lNum 2, the loop finds CRs at 3 and 7, and Mid(s, 5, 2)
    ''' gives "cd". Asking past the last line returns the last line.
    ''' </summary>
    Public Function mdGetLineStr(szStr As String, lNum As Long) As String
        Dim slen As Integer
        Dim oldslen As Integer
        Dim i As Long
        Dim ilen As Integer

        oldslen = 1
        slen = 1
        If lNum = 1 Then
            slen = InStr(slen, szStr, Chr(13))
            If slen > 0 Then
                mdGetLineStr = Left(szStr, slen - 1)
            Else
                mdGetLineStr = szStr
            End If
        Else
            For i = 1 To lNum
                oldslen = slen
                slen = slen + 1
                slen = InStr(slen, szStr, Chr(13))
                If slen = 0 Then
                    Exit For
                End If
            Next
            ' oldslen holds the CR that ends the previous line; adding 2 steps over that CR and
            ' its LF.
            oldslen = oldslen + 2
            If slen > 0 Then
                ilen = slen - oldslen
                mdGetLineStr = Mid(szStr, oldslen, ilen)
            Else
                ilen = Len(szStr) - oldslen + 1
                mdGetLineStr = Right(szStr, ilen)
            End If
        End If
    End Function
    ''' <summary>
    ''' Removes every LF but keeps CR, so "a\r\nb" becomes "a\rb"; each pass searches again from the
    ''' start.
    ''' </summary>
    Public Function mdRemoveLineChr(szStr As String) As String
        Dim str As String
        Dim i As Integer

        str = szStr
        i = 1
        Do While i > 0
            i = InStr(1, str, Chr(10))
            If i > 0 Then
                str = Left(str, i - 1) & Right(str, Len(str) - i)
            End If
        Loop
        mdRemoveLineChr = str
    End Function
    ''' <summary>
    ''' Removes every space rather than collapsing runs. A single Replace already removes them all,
    ''' so the loops end after one pass.
    ''' </summary>
    Public Function mdTrimNoSp(str As Object) As String
        Dim szTrim As String
        If str Is DBNull.Value Then
            mdTrimNoSp = ""
        ElseIf str Is Nothing Then
            mdTrimNoSp = ""
        Else
            szTrim = CStr(str).Trim()
            For i As Integer = 0 To 2
                Do Until InStr(szTrim, " ") = 0
                    szTrim = szTrim.Replace(" ", "")
                Loop
            Next
            mdTrimNoSp = szTrim
        End If
    End Function
    ''' <summary>
    ''' Counts CR characters plus one. "" gives 1, "a\r\nb" gives 2, and a trailing CRLF adds an
    ''' empty last line to the count.
    ''' </summary>
    Public Function mdCalLine(szStr As String) As Long
        Dim slen As Integer
        Dim i As Long

        slen = 0
        i = 0
        Do
            i += 1
            slen += 1
            slen = InStr(slen, szStr, Chr(13))
        Loop While slen <> 0
        mdCalLine = i
    End Function

    Public Function mdCastVal(Value As Object) As JToken
        Return JToken.FromObject(Value)
    End Function

    ''' <summary>
    ''' Newtonsoft writes a DataTable as an array of row objects keyed by column name, so the parsed
    ''' token is a JArray.
    ''' </summary>
    Public Function mdDataTableToJToken(dt As DataTable) As JToken
        Return JToken.Parse(JsonConvert.SerializeObject(dt))
    End Function
End Module
