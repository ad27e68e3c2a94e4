''' <summary>
''' Exposes functions of the native ROCKEY2.DLL through Declare statements, along with the mode,
''' write-protect and status constants used for their arguments and results. RY2_Open hands a value
''' back through its ByRef hid argument. Read, Write, GenUID and Close take a handle; Read and Write
''' also take a block index and a string buffer. Status codes are checked against RY2ERR_SUCCESS and
''' the RY2ERR constants. The structures after the module describe smart card reader state, file,
''' key and directory records, and APDU commands, and none of the module's calls use them.
''' </summary>
Module Rockey2

    Public Declare Function RY2_Find Lib "ROCKEY2.DLL" () As Integer
    Public Declare Function RY2_Open Lib "ROCKEY2.DLL" (ByVal mode As Integer, ByVal uid As Integer, ByRef hid As Integer) As Integer
    Public Declare Sub RY2_Close Lib "ROCKEY2.DLL" (ByVal handle As Integer)
    Public Declare Function RY2_GenUID Lib "ROCKEY2.DLL" (ByVal handle As Integer, ByRef uid As Integer, ByRef seed As String, ByVal isProtect As Integer) As Integer
    Public Declare Function RY2_Read Lib "ROCKEY2.DLL" (ByVal handle As Integer, ByVal block_index As Short, ByRef buffer512 As String) As Integer
    Public Declare Function RY2_Write Lib "ROCKEY2.DLL" (ByVal handle As Integer, ByVal block_index As Short, ByRef buffer512 As String) As Integer

    Public Const AUTO_MODE As Short = &H0
    ''' <summary>
    ''' The literal &amp;HFFFFFFFF is the Integer -1, so this Short holds -1 and widens back to -1
    ''' when passed as the Integer mode argument.
    ''' </summary>
    Public Const HID_MODE As Short = &HFFFFFFFF

    Public Const ROCKEY2_DISABLE_WRITE_PROTECT As Short = &H0
    Public Const ROCKEY2_ENSABLE_WRITE_PROTECT As Short = &H1

    Public Const RY2ERR_SUCCESS As Short = 0

    ''' <summary>
    ''' With no As clause, these constants take the Integer type of their hex literals; the top bit
    ''' is set, so each one is negative and compares directly with the Integer a Declare function
    ''' returns.
    ''' </summary>
    Public Const RY2ERR_NO_SUCH_DEVICE = &HA0100001
    Public Const RY2ERR_NOT_OPENED_DEVICE = &HA0100002
    Public Const RY2ERR_WRONG_UID = &HA0100003
    Public Const RY2ERR_WRONG_INDEX = &HA0100004
    Public Const RY2ERR_TOO_LONG_SEED = &HA0100005
    Public Const RY2ERR_WRITE_PROTECT = &HA0100006
    Public Const RY2ERR_OPEN_DEVICE = &HA0100007
    Public Const RY2ERR_READ_REPORT = &HA0100008
    Public Const RY2ERR_WRITE_REPORT = &HA0100009
    Public Const RY2ERR_SETUP_DI_GET_DEVICE_INTERFACE_DETAIL = &HA010000A
    Public Const RY2ERR_GET_ATTRIBUTES = &HA010000B
    Public Const RY2ERR_GET_PREPARSED_DATA = &HA010000C
    Public Const RY2ERR_GETCAPS = &HA010000D
    Public Const RY2ERR_FREE_PREPARSED_DATA = &HA010000E
    Public Const RY2ERR_FLUSH_QUEUE = &HA010000F
    Public Const RY2ERR_SETUP_DI_CLASS_DEVS = &HA0100010
    Public Const RY2ERR_GET_SERIAL = &HA0100011
    Public Const RY2ERR_GET_PRODUCT_STRING = &HA0100012
    Public Const RY2ERR_TOO_LONG_DEVICE_DETAIL = &HA0100013
    Public Const RY2ERR_UNKNOWN_DEVICE = &HA0100020
    Public Const RY2ERR_VERIFY = &HA0100021
    Public Const RY2ERR_UNKNOWN_ERROR = &HA010FFFF

End Module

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
    ''' ByValArray embeds the ATR inline as a fixed 37-byte block, so the managed array should be
    ''' created with 37 elements before the structure is marshalled.
    ''' </summary>
    <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=37)> Dim ATRValue() As Byte
End Structure
''' <summary>
''' Auto layout lets the runtime order the fields freely, so this record has no fixed native layout
''' and cannot be marshalled to native code.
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
Public Structure APDURec
    Dim CLA As Byte
    Dim INS As Byte
    Dim P1 As Byte
    Dim P2 As Byte
    Dim Lc As Byte
    ''' <summary>
    ''' Le is typed Object, so unlike the Byte fields beside it, it can hold Nothing or a value of
    ''' any type.
    ''' </summary>
    Dim Le As Object
    Dim Data As Byte()
End Structure
