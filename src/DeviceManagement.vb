Imports System.Runtime.InteropServices

''' <summary>
''' The setupapi.dll and user32.dll calls that list the present HID interfaces and report their
''' arrival and removal.
''' </summary>
Public Class DeviceManagement

    Public Const WM_DEVICECHANGE As Int32 = &H219
    Public Const DBT_DEVICEARRIVAL As Int32 = &H8000
    Public Const DBT_DEVICEREMOVECOMPLETE As Int32 = &H8004
    Public Const DBT_DEVTYP_DEVICEINTERFACE As Int32 = 5

    Private Const DIGCF_PRESENT As Int32 = &H2
    Private Const DIGCF_DEVICEINTERFACE As Int32 = &H10

    <StructLayout(LayoutKind.Sequential)> _
    Public Structure DEV_BROADCAST_HDR
        Public dbch_size As Int32
        Public dbch_devicetype As Int32
        Public dbch_reserved As Int32
    End Structure

    ''' <summary>
    ''' dbcc_name is the first character of the device path, which runs on past the structure.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Public Structure DEV_BROADCAST_DEVICEINTERFACE
        Public dbcc_size As Int32
        Public dbcc_devicetype As Int32
        Public dbcc_reserved As Int32
        Public dbcc_classguid As Guid
        Public dbcc_name As Int16
    End Structure

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure SP_DEVICE_INTERFACE_DATA
        Public cbSize As Int32
        Public InterfaceClassGuid As Guid
        Public Flags As Int32
        Public Reserved As IntPtr
    End Structure

    Public Declare Auto Function RegisterDeviceNotification Lib "user32.dll" _
        (ByVal hRecipient As IntPtr, ByVal NotificationFilter As IntPtr, ByVal Flags As Int32) As IntPtr

    Private Declare Function UnregisterDeviceNotification Lib "user32.dll" _
        (ByVal Handle As IntPtr) As Boolean

    Private Declare Auto Function SetupDiGetClassDevs Lib "setupapi.dll" _
        (ByRef ClassGuid As Guid, ByVal Enumerator As IntPtr, ByVal hwndParent As IntPtr, ByVal Flags As Int32) As IntPtr

    Private Declare Function SetupDiEnumDeviceInterfaces Lib "setupapi.dll" _
        (ByVal DeviceInfoSet As IntPtr, ByVal DeviceInfoData As IntPtr, ByRef InterfaceClassGuid As Guid, ByVal MemberIndex As Int32, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA) As Boolean

    Private Declare Auto Function SetupDiGetDeviceInterfaceDetail Lib "setupapi.dll" _
        (ByVal DeviceInfoSet As IntPtr, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, ByVal DeviceInterfaceDetailData As IntPtr, ByVal DeviceInterfaceDetailDataSize As Int32, ByRef RequiredSize As Int32, ByVal DeviceInfoData As IntPtr) As Boolean

    Private Declare Function SetupDiDestroyDeviceInfoList Lib "setupapi.dll" _
        (ByVal DeviceInfoSet As IntPtr) As Boolean

    ''' <summary>
    ''' Fills DevicePathName with the paths of the present interfaces of the class MyGuid, and
    ''' tells whether any was found.
    ''' </summary>
    Public Function FindDeviceFromGuid(ByVal MyGuid As Guid, ByRef DevicePathName() As String) As Boolean
        Dim DeviceFound As Boolean = False
        Dim MemberIndex As Int32 = 0
        Dim BufferSize As Int32
        Dim DetailDataBuffer As IntPtr
        Dim DeviceInterfaceData As New SP_DEVICE_INTERFACE_DATA
        Dim DeviceInfoSet As IntPtr = SetupDiGetClassDevs(MyGuid, IntPtr.Zero, IntPtr.Zero, DIGCF_PRESENT Or DIGCF_DEVICEINTERFACE)

        DeviceInterfaceData.cbSize = Marshal.SizeOf(DeviceInterfaceData)
        Do While MemberIndex < DevicePathName.Length AndAlso SetupDiEnumDeviceInterfaces(DeviceInfoSet, IntPtr.Zero, MyGuid, MemberIndex, DeviceInterfaceData)
            ' The first call only tells the size of SP_DEVICE_INTERFACE_DETAIL_DATA with this path.
            SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, DeviceInterfaceData, IntPtr.Zero, 0, BufferSize, IntPtr.Zero)
            DetailDataBuffer = Marshal.AllocHGlobal(BufferSize)
            ' cbSize is the fixed part: the Int32 and one character, padded to 8 on 64-bit.
            Marshal.WriteInt32(DetailDataBuffer, If(IntPtr.Size = 8, 8, 4 + Marshal.SystemDefaultCharSize))
            If SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, DeviceInterfaceData, DetailDataBuffer, BufferSize, BufferSize, IntPtr.Zero) Then
                DevicePathName(MemberIndex) = Marshal.PtrToStringAuto(IntPtr.Add(DetailDataBuffer, 4))
                DeviceFound = True
            End If
            Marshal.FreeHGlobal(DetailDataBuffer)
            MemberIndex += 1
        Loop

        SetupDiDestroyDeviceInfoList(DeviceInfoSet)
        Return DeviceFound
    End Function

    ''' <summary>
    ''' True when the WM_DEVICECHANGE message m names a device interface whose path is
    ''' MyDevicePathName, whatever the case.
    ''' </summary>
    Public Function DeviceNameMatch(ByVal m As Message, ByVal MyDevicePathName As String) As Boolean
        Dim BroadcastHeader As DEV_BROADCAST_HDR = CType(Marshal.PtrToStructure(m.LParam, GetType(DEV_BROADCAST_HDR)), DEV_BROADCAST_HDR)

        If BroadcastHeader.dbch_devicetype <> DBT_DEVTYP_DEVICEINTERFACE Then Return False
        Dim DeviceName As String = Marshal.PtrToStringAuto(IntPtr.Add(m.LParam, Marshal.OffsetOf(GetType(DEV_BROADCAST_DEVICEINTERFACE), "dbcc_name").ToInt32))
        Return String.Compare(DeviceName, MyDevicePathName, True) = 0
    End Function

    Public Sub StopReceivingDeviceNotifications(ByVal DeviceNotificationHandle As IntPtr)
        UnregisterDeviceNotification(DeviceNotificationHandle)
    End Sub

End Class
