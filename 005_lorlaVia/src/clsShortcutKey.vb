''' <summary>
''' One entry of a retail form's shortcut key list. The forms keep the list (_lstShortcutKey)
''' but read no member of it yet.
''' </summary>
Public Class clsShortcutKey
End Class
