Imports System.ComponentModel
Imports System.Configuration.Install

''' <summary>
''' Setup tools find this through RunInstaller(True). It registers sirPosSvc as an automatic
''' LocalSystem service.
''' </summary>
Public Class ProjectInstaller
    Public Sub New()
        MyBase.New()

        'This call is required by the Designer.
        InitializeComponent()
    End Sub

End Class
