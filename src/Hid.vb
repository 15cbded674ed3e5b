Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles

''' <summary>
''' The hid.dll calls and structures that find out what a HID device is and what it can do.
''' </summary>
Public Class Hid

    ''' <summary>
    ''' Sequential layout keeps the fields in the native order. The native call expects Size to hold
    ''' the structure's byte count on entry, so a caller must set it before HidD_GetAttributes.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure HIDD_ATTRIBUTES
        Public Size As Int32
        Public VendorID As UInt16
        Public ProductID As UInt16
        Public VersionNumber As UInt16
    End Structure

    ''' <summary>
    ''' Reserved is marshalled inline as exactly 17 Int16 values, so the counts after it land at
    ''' their native offsets. Its array must have that many elements before the structure is passed.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure HIDP_CAPS
        Public Usage As Int16
        Public UsagePage As Int16
        Public InputReportByteLength As Int16
        Public OutputReportByteLength As Int16
        Public FeatureReportByteLength As Int16
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=17)> Public Reserved() As Int16
        Public NumberLinkCollectionNodes As Int16
        Public NumberInputButtonCaps As Int16
        Public NumberInputValueCaps As Int16
        Public NumberInputDataIndices As Int16
        Public NumberOutputButtonCaps As Int16
        Public NumberOutputValueCaps As Int16
        Public NumberOutputDataIndices As Int16
        Public NumberFeatureButtonCaps As Int16
        Public NumberFeatureValueCaps As Int16
        Public NumberFeatureDataIndices As Int16
    End Structure

    Public DeviceAttributes As HIDD_ATTRIBUTES
    Public Capabilities As HIDP_CAPS

    ' The HidD functions return a one-byte BOOLEAN.
    Public Declare Sub HidD_GetHidGuid Lib "hid.dll" (ByRef HidGuid As Guid)

    Public Declare Function HidD_GetAttributes Lib "hid.dll" _
        (ByVal HidDeviceObject As SafeFileHandle, ByRef Attributes As HIDD_ATTRIBUTES) As <MarshalAs(UnmanagedType.U1)> Boolean

    Public Declare Function HidD_GetManufacturerString Lib "hid.dll" _
        (ByVal HidDeviceObject As SafeFileHandle, ByVal Buffer As IntPtr, ByVal BufferLength As Int32) As <MarshalAs(UnmanagedType.U1)> Boolean

    Public Declare Function HidD_GetProductString Lib "hid.dll" _
        (ByVal HidDeviceObject As SafeFileHandle, ByVal Buffer As IntPtr, ByVal BufferLength As Int32) As <MarshalAs(UnmanagedType.U1)> Boolean

    Public Declare Function HidD_GetSerialNumberString Lib "hid.dll" _
        (ByVal HidDeviceObject As SafeFileHandle, ByVal Buffer As IntPtr, ByVal BufferLength As Int32) As <MarshalAs(UnmanagedType.U1)> Boolean

    ''' <summary>
    ''' Preparsed data obtained here must be released with HidD_FreePreparsedData once it is no
    ''' longer needed.
    ''' </summary>
    Private Declare Function HidD_GetPreparsedData Lib "hid.dll" _
        (ByVal HidDeviceObject As SafeFileHandle, ByRef PreparsedData As IntPtr) As <MarshalAs(UnmanagedType.U1)> Boolean

    Private Declare Function HidD_FreePreparsedData Lib "hid.dll" _
        (ByVal PreparsedData As IntPtr) As <MarshalAs(UnmanagedType.U1)> Boolean

    Private Declare Function HidP_GetCaps Lib "hid.dll" _
        (ByVal PreparsedData As IntPtr, ByRef Capabilities As HIDP_CAPS) As Int32

    Private Declare Function HidD_FlushQueue Lib "hid.dll" _
        (ByVal HidDeviceObject As SafeFileHandle) As <MarshalAs(UnmanagedType.U1)> Boolean

    ''' <summary>
    ''' Reads the report lengths and the usage of the device; all zero when the device gives no
    ''' preparsed data.
    ''' </summary>
    Public Function GetDeviceCapabilities(ByVal HidHandle As SafeFileHandle) As HIDP_CAPS
        Dim PreparsedData As IntPtr
        Dim DeviceCapabilities As New HIDP_CAPS
        ' A VB array bound of 16 gives 17 elements, which matches SizeConst. A different length
        ' would not fit the ByValArray layout when the structure is marshalled.
        DeviceCapabilities.Reserved = New Int16(16) {}

        ' If no preparsed data is returned, HidP_GetCaps is never called, and the structure comes
        ' back with every numeric field still zero.
        If HidD_GetPreparsedData(HidHandle, PreparsedData) Then
            HidP_GetCaps(PreparsedData, DeviceCapabilities)
            ' The values have already been copied into DeviceCapabilities, so freeing the
            ' preparsed data here does not affect the result.
            HidD_FreePreparsedData(PreparsedData)
        End If
        Return DeviceCapabilities
    End Function

    ''' <summary>
    ''' The top-level collection's usage page and usage, as text.
    ''' </summary>
    Public Function GetHidUsage(ByVal DeviceCapabilities As HIDP_CAPS) As String
        ' X4 formats each 16-bit value as four upper-case hex digits, so usage page 1 with usage 6
        ' gives "Usage Page: 0x0001, Usage: 0x0006". A negative Int16 such as -256 shows as FF00.
        Return "Usage Page: 0x" & DeviceCapabilities.UsagePage.ToString("X4") & ", Usage: 0x" & DeviceCapabilities.Usage.ToString("X4")
    End Function

    ''' <summary>
    ''' Drops the input reports the driver has queued for the device.
    ''' </summary>
    Public Function FlushQueue(ByVal HidHandle As SafeFileHandle) As Boolean
        Return HidD_FlushQueue(HidHandle)
    End Function

End Class
