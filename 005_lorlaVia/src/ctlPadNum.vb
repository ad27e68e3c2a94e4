''' <summary>The number pad of the back office (cyraDex.ctlPadNum) under the name 005's designers use.</summary>
Public Class ctlPadNum : Inherits cyraDex.ctlPadNum : End Class
