' Declares a COM interface to a card-reader component, matched by its fixed GUID. Each method
' returns a UInt32 status and hands data back through ByRef arguments. The read-only UInt16
' properties share the type of GetInfo's InfoID, so their values can be passed to it.
Option Strict Off
Option Explicit On

Imports cyraDex
Imports System.Runtime.InteropServices
Namespace Global.MYIDLib
''' <summary>
''' ComImport with TypeIdentifier makes this a type-equivalent local declaration matched by GUID, so
''' the GUID and member layout must not change.
''' </summary>
<ComImportAttribute()> _
<GuidAttribute("A60B3EC7-A6A6-4BC2-A046-BA1CB9EB93FB")> _
<TypeIdentifierAttribute()> _
Public Interface IMyIDCom
    ''' <summary>
    ''' IDispatch calls bind by these DispId values, and vtable calls bind by member order, so
    ''' neither should be altered.
    ''' </summary>
    <DispId(1)> _
    Function ListReaders(<[In](), Out(), MarshalAs(UnmanagedType.BStr)> ByRef strReaders As String) As UInt32
    <DispId(2)> _
    Function ConnectReader(<[In](), MarshalAs(UnmanagedType.BStr)> ByVal ReaderName As String, <[In]()> Optional ByVal ScannerIndex As UInt16 = 0) As UInt32
    <DispId(3)> _
    Function DisconnectReader() As UInt32
    <DispId(4)> _
    Function ReadMYIDCard(<[In](), Out()> ByRef CardType As UInt16) As UInt32
    <DispId(5)> _
    Function GetInfo(<[In]()> ByVal InfoID As UInt16, <[In](), Out(), MarshalAs(UnmanagedType.BStr)> ByRef result As String) As UInt32
    ''' <summary>
    ''' Struct marshals the Object as a VARIANT, and its size returns separately through PhotoSize.
    ''' </summary>
    <DispId(31)> _
    Function MyKadGetPhoto(<[In](), Out(), MarshalAs(UnmanagedType.Struct)> ByRef Photo As Object, <[In](), Out()> ByRef PhotoSize As UInt32) As UInt32

    <DispId(36)> _
    ReadOnly Property JPN_NAME As UInt16
    <DispId(39)> _
    ReadOnly Property JPN_IC As UInt16
    <DispId(40)> _
    ReadOnly Property JPN_GENDER As UInt16
    <DispId(42)> _
    ReadOnly Property JPN_DOB As UInt16
    <DispId(45)> _
    ReadOnly Property JPN_CITIZEN As UInt16
    <DispId(46)> _
    ReadOnly Property JPN_RACE As UInt16
    <DispId(48)> _
    ReadOnly Property JPN_ADDRESS1 As UInt16
    <DispId(49)> _
    ReadOnly Property JPN_ADDRESS2 As UInt16
    <DispId(50)> _
    ReadOnly Property JPN_ADDRESS3 As UInt16
    <DispId(51)> _
    ReadOnly Property JPN_POSTCODE As UInt16
    <DispId(52)> _
    ReadOnly Property JPN_CITY As UInt16
    <DispId(53)> _
    ReadOnly Property JPN_STATE As UInt16
End Interface
End Namespace
