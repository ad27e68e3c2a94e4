''' <summary>The on-screen keyboard of the back office (cyraDex.ctlPadKeyboard) under the name 005's designers use.</summary>
Public Class ctlPadKeyboard : Inherits cyraDex.ctlPadKeyboard : End Class
