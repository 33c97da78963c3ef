' Sequential-layout record whose lpData field is marshalled as an ANSI string pointer.
Imports System.Runtime.InteropServices
<StructLayout(LayoutKind.Sequential)> _
Public Structure CopyData
    Public dwData As IntPtr
    Public cbData As Integer
    <MarshalAs(UnmanagedType.LPStr)> Public lpData As String
End Structure
