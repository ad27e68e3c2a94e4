Module mdExceptionHandler
  Sub mdLogMsg(ByVal szLogMsg As String)
    Call clsCommon.LogException(szLogMsg)
    If gbDebug Then
      MsgBox("Debug break." & vbCrLf & vbCrLf & szLogMsg)
    End If
  End Sub
  Sub mdLogException(ByVal ex As Exception, Optional bMsgBox As Boolean = False, Optional bExit As Boolean = False, Optional ByVal szLogMsg As String = "")
    ' Logs first, then shows the same text in a critical message box when asked.
    Call clsCommon.LogException(ex.Message & ", " & szLogMsg, ex)
    If bMsgBox Then
      MsgBox(ex.Message & ", " & szLogMsg, MsgBoxStyle.Critical)
    End If
  End Sub
End Module
