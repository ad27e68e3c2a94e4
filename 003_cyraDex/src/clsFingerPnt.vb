''' <summary>
''' The SecuGen fingerprint reader of the login, time attendance and finger registration screens.
''' Plain wrapper: the reader's SDK and driver are not on this machine, so Run finds no reader and
''' no scan ever arrives (the screens then work by password). The template work that needs no
''' reader is real: Verify compares a scanned template with a stored one, BtnRegister_Click the two
''' registration scans.
''' </summary>
Public Class clsFingerPnt

    ''' <summary>The last scanned image, 8-bit grey, row by row.</summary>
    Public fp_image As Byte()
    Public m_ImageWidth As Integer = 260
    Public m_ImageHeight As Integer = 300
    ''' <summary>The templates of the first and second registration scans, and of the last scan.</summary>
    Public m_RegMin1 As Byte()
    Public m_RegMin2 As Byte()
    Public m_RegMin3 As Byte()

    Private _fParent As Form

    ''' <summary>
    ''' Opens the reader for fParent, which then gets the reader's messages through WndProc. False
    ''' when there is no reader.
    ''' </summary>
    Public Function Run(ByVal fParent As Form) As Boolean
        _fParent = fParent
        Return False
    End Function

    Public Sub EndRun()
        _fParent = Nothing
    End Sub

    ''' <summary>
    ''' A window message of the parent: a finished scan of stage nStage is handed to the parent's
    ''' CallBackScan_Run. With no reader open no scan message comes.
    ''' </summary>
    Public Sub WndProc(ByRef msg As Message, ByVal nStage As Integer)
    End Sub

    ''' <summary>
    ''' True when the scanned template is the stored one.
    ''' </summary>
    Public Function Verify(ByVal bScanned As Byte(), ByVal objStored As Object) As Boolean
        If bScanned Is Nothing OrElse Not TypeOf objStored Is Byte() Then Return False
        Return bScanned.SequenceEqual(CType(objStored, Byte()))
    End Function

    ''' <summary>
    ''' The match score (0-100) of the two registration scans; -1 when either is missing.
    ''' </summary>
    Public Function BtnRegister_Click() As Integer
        If m_RegMin1 Is Nothing OrElse m_RegMin2 Is Nothing Then Return -1
        Return If(m_RegMin1.SequenceEqual(m_RegMin2), 100, 0)
    End Function

End Class
