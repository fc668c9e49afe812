Imports System.Runtime.InteropServices

Namespace MediaInfoLib
Public Enum StreamKind
    General = 0
End Enum

''' <summary>
''' Binding to the MediaInfo library's C API, through its narrow-string functions set to UTF-8 so
''' that paths with accented letters open on every system. Under Mono, the program's App.config
''' maps MediaInfo.dll to libmediainfo.so.0.
''' </summary>
Public Class MediaInfo
    Private Const InfoText As Integer = 1
    Private Const InfoName As Integer = 0

    <DllImport("MediaInfo.dll")> _
    Private Shared Function MediaInfoA_New() As IntPtr
    End Function
    <DllImport("MediaInfo.dll")> _
    Private Shared Function MediaInfoA_Open(ByVal Handle As IntPtr, <MarshalAs(UnmanagedType.LPUTF8Str)> ByVal FileName As String) As UIntPtr
    End Function
    <DllImport("MediaInfo.dll")> _
    Private Shared Function MediaInfoA_Get(ByVal Handle As IntPtr, ByVal StreamKind As Integer, ByVal StreamNumber As UIntPtr, <MarshalAs(UnmanagedType.LPUTF8Str)> ByVal Parameter As String, ByVal KindOfInfo As Integer, ByVal KindOfSearch As Integer) As IntPtr
    End Function
    <DllImport("MediaInfo.dll")> _
    Private Shared Function MediaInfoA_Option(ByVal Handle As IntPtr, <MarshalAs(UnmanagedType.LPUTF8Str)> ByVal OptionName As String, <MarshalAs(UnmanagedType.LPUTF8Str)> ByVal Value As String) As IntPtr
    End Function
    <DllImport("MediaInfo.dll")> _
    Private Shared Sub MediaInfoA_Close(ByVal Handle As IntPtr)
    End Sub
    <DllImport("MediaInfo.dll")> _
    Private Shared Sub MediaInfoA_Delete(ByVal Handle As IntPtr)
    End Sub

    Private _Handle As IntPtr

    Public Sub New()
        _Handle = MediaInfoA_New()
        MediaInfoA_Option(_Handle, "CharSet", "UTF-8")
    End Sub

    Protected Overrides Sub Finalize()
        MediaInfoA_Delete(_Handle)
        MyBase.Finalize()
    End Sub

    ''' <summary>
    ''' Returns 1 when the file is opened, 0 otherwise.
    ''' </summary>
    Public Function Open(ByVal FileName As String) As Integer
        Return CInt(MediaInfoA_Open(_Handle, FileName).ToUInt32())
    End Function

    Public Function [Get](ByVal Kind As StreamKind, ByVal StreamNumber As Integer, ByVal Parameter As String) As String
        Return FromUtf8(MediaInfoA_Get(_Handle, Kind, New UIntPtr(CUInt(StreamNumber)), Parameter, InfoText, InfoName))
    End Function

    Public Function [Option](ByVal OptionName As String, Optional ByVal Value As String = "") As String
        Return FromUtf8(MediaInfoA_Option(_Handle, OptionName, Value))
    End Function

    Public Sub Close()
        MediaInfoA_Close(_Handle)
    End Sub

    ''' <summary>
    ''' The library keeps the text it returns, so it is copied here rather than freed by the
    ''' marshaller.
    ''' </summary>
    Private Shared Function FromUtf8(ByVal Text As IntPtr) As String
        Dim length As Integer = 0
        Do While Marshal.ReadByte(Text, length) <> 0
            length += 1
        Loop

        Dim bytes(length - 1) As Byte
        Marshal.Copy(Text, bytes, 0, length)
        Return System.Text.Encoding.UTF8.GetString(bytes)
    End Function
End Class
End Namespace
