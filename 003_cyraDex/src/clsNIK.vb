''' <summary>
''' Plain value records for smart-card traffic: an ISO 7816 command APDU, structures shaped like the
''' PC/SC I/O request header and reader-state block, and descriptors for a card's directories, files
''' and key files. None has methods, so callers fill the fields and pass the records on.
''' </summary>
Public Structure APDURec
    Dim CLA As Byte
    Dim INS As Byte
    Dim P1 As Byte
    Dim P2 As Byte
    ''' <summary>
    ''' Being a Byte, Lc caps the command data length at 255.
    ''' </summary>
    Dim Lc As Byte
    Dim Le As Object
    Dim Data As Byte()
End Structure
Public Structure SCARD_IO_REQUEST
    Dim dwProtocol As Integer
    Dim cbPciLength As Integer
End Structure
Public Structure SCARD_READERSTATE
    Dim RdrName As String
    Dim UserData As Integer
    Dim RdrCurrState As Integer
    Dim RdrEventState As Integer
    Dim ATRLength As Integer
    ''' <summary>
    ''' The marshaller copies this array inline as exactly 37 bytes, so it must hold 37 elements
    ''' before the structure is marshalled.
    ''' </summary>
    <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=37)> Dim ATRValue As Byte()
End Structure
Public Structure SCDIRECTORY
    Dim DirID As Byte()
    Dim NoF As Byte
    Dim DirFlag As Byte
    Dim KeyType As Byte
    Dim IKFLength As Integer
    Dim AC1 As Byte
    Dim AC2 As Byte
    Dim AID As Byte()
    Dim Key As Byte()
End Structure
''' <summary>
''' Auto layout lets the runtime reorder fields, so this structure cannot be marshalled to native
''' code.
''' </summary>
<System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Auto)>
Public Structure SCFILE
    Dim FileID As Byte()
    Dim FileLength As Integer
    Dim Prop As Byte()
    Dim ShortID As Byte
    Dim AC1 As Byte
    Dim AC2 As Byte
End Structure

Public Structure SCKEYFILE
    Dim KeyId As Byte
    Dim AC1 As Byte
    Dim AC2 As Byte
    Dim State As Byte
    Dim KeyUsage As Byte
    Dim ErrorRetry As Byte
End Structure
