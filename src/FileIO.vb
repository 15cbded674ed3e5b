Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles

''' <summary>
''' The kernel32 file call that opens a HID device by its interface path.
''' </summary>
Public NotInheritable Class FileIO

    Public Const GENERIC_READ As Int32 = &H80000000
    Public Const GENERIC_WRITE As Int32 = &H40000000

    ' The share mode and creation disposition take FileShare and FileMode values, whose numbers
    ' are the ones CreateFile expects.
    Public Declare Auto Function CreateFile Lib "kernel32.dll" _
        (ByVal lpFileName As String, ByVal dwDesiredAccess As Int32, ByVal dwShareMode As Int32, ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As Int32, ByVal dwFlagsAndAttributes As Int32, ByVal hTemplateFile As IntPtr) As SafeFileHandle

End Class
