Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles
Imports USBLogicTool.FileIO

Partial Public Class Project
    Inherits System.Windows.Forms.Form

    Private Sub Project_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Detect system disconnect/reconnect
        RegisterDeviceChanges()
        Try
            FindTheHid() 'Find the HID (for intial connection or subsequent connections after disconnect)
        Catch ex As Exception
            Throw
        End Try
        ' The worker runs even with no device and idles until DeviceAttached and EnableUSBWrite
        ' are both true.
        ReadWriteThread.RunWorkerAsync() 'For USB data communication
        FormStarup() 'Config form elements
    End Sub

    Private Sub RegisterDeviceChanges()

        Hid.HidD_GetHidGuid(HIDGuid) 'Get the device's GUID

        'Various structures used in the call to RegisterDeviceNotification.
        Dim DevBroadcastDeviceInterface As New DeviceManagement.DEV_BROADCAST_DEVICEINTERFACE
        Dim pDevBroadcastDeviceInterface As System.IntPtr = IntPtr.Zero
        ' Zero marks the recipient as a window handle, so notifications arrive as WM_DEVICECHANGE
        ' in WndProc.
        Dim DeviceNotificationFilter As UInt32 = &H0

        'Set the DEV_BROADCAST_DEVICEINTERFACE dbcc_classguid parameter
        'to the DeviceClassGUID of the device to be monitored.
        DevBroadcastDeviceInterface.dbcc_devicetype = DeviceManagement.DBT_DEVTYP_DEVICEINTERFACE
        ' The size must be the marshalled size, since the structure is copied to unmanaged memory
        ' before the call.
        DevBroadcastDeviceInterface.dbcc_size = Marshal.SizeOf(DevBroadcastDeviceInterface)
        DevBroadcastDeviceInterface.dbcc_reserved = 0
        DevBroadcastDeviceInterface.dbcc_classguid = HIDGuid

        ' Allocate memory for the DEV_BROADCAST_DEVICEINTERFACE structure, and
        ' copy the DEV_BROADCAST_DEVICEINTERFACE structure to the buffer.
        pDevBroadcastDeviceInterface = Marshal.AllocHGlobal(Marshal.SizeOf(DevBroadcastDeviceInterface))
        ' False because the buffer was just allocated and holds no old structure to free.
        Marshal.StructureToPtr(DevBroadcastDeviceInterface, pDevBroadcastDeviceInterface, False)

        'Register for device connection notifications.
        DeviceNotificationHandle = DeviceManagement.RegisterDeviceNotification(Me.Handle, pDevBroadcastDeviceInterface, DeviceNotificationFilter)

        Marshal.FreeHGlobal(pDevBroadcastDeviceInterface)
    End Sub

    '''  called by the system in response to changes in the availability of a device.
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Try

            ' Process WM_DEVICECHANGE messages.
            If ((m.Msg = DeviceManagement.WM_DEVICECHANGE) And ((m.WParam.ToInt32() = DeviceManagement.DBT_DEVICEARRIVAL) Or (m.WParam.ToInt32() = DeviceManagement.DBT_DEVICEREMOVECOMPLETE))) Then
                If (m.WParam.ToInt32() = DeviceManagement.DBT_DEVICEREMOVECOMPLETE) Then
                    If (MyDeviceManagement.DeviceNameMatch(m, DevicePathName) = True) Then
                        ' Only the removal of the path saved in FindTheHid closes the handle.
                        ' Other devices being unplugged are ignored.
                        HIDHandle.Close() 'User has unplugged the device, so we must close the handle to prevent future errors
                        DeviceDetected = False 'Don't read write data (and cause a array reference error) when the device is detached
                        DeviceDisconnected() 'Fonfiguire the form
                    End If
                Else
                    ' Any HID arrival triggers a full rescan while nothing is connected.
                    ' FindTheHid itself filters on VendorID and ProductID.
                    If Not (DeviceDetected) Then 'If the device was abruptly removed before we could detach it, just redetect to change the connect state
                        FindTheHid()
                    End If
                End If
            End If


            ' All messages, including device changes, must still reach the base form handler.
            MyBase.WndProc(m)


        Catch Ex As Exception
            Throw
        End Try

    End Sub

    Friend Sub OnDeviceChange(ByVal m As System.Windows.Forms.Message)
        Try
            Select Case m.WParam.ToInt32
                Case DeviceManagement.DBT_DEVICEARRIVAL
                    ' Arrival is matched against the previously saved path, so only a reconnect of
                    ' the same device path counts.
                    If (MyDeviceManagement.DeviceNameMatch(m, DevicePathName) = True) Then DeviceConnected() 'The user has plugged something in, cool
                Case DeviceManagement.DBT_DEVICEREMOVECOMPLETE
                    If (MyDeviceManagement.DeviceNameMatch(m, DevicePathName) = True) Then 'The user has unplugged something, find out if it's this device
                        DeviceDetected = False 'Don't read write data (and cause a array reference error) when the device is detached
                        DeviceDisconnected() 'Fonfiguire the form
                    End If
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Create Instance of HID"
    Private Function FindTheHid() As Boolean

        ' Find the HID by its GUID, open it and get its attributes and capabilities.

        Dim DeviceFound As Boolean

        Dim MemberIndex As Integer

        ' Up to 128 paths are examined, and the search stops at the first empty entry.
        Dim DevicePathNameString(127) As String

        Dim InputReportData() As Byte = Nothing

        Dim OutputReportData() As Byte = Nothing

        Try

            'Make sure to attempt a connection in the future (Plan B)
            ConnectionTried = True

            ' Stays False unless a device with the expected IDs is opened below.
            DeviceDetected = False

            Hid.HidD_GetHidGuid(HIDGuid)

            'FindDeviceFromGuid() returns True/False and the device paths in DevicePathNameString.
            DeviceFound = MyDeviceManagement.FindDeviceFromGuid(HIDGuid, DevicePathNameString)

            If DeviceFound = True Then 'Devices can be attached
                MemberIndex = 0


                Do

                    HIDHandle = CreateFile(DevicePathNameString(MemberIndex), 0, FileShare.ReadWrite, IntPtr.Zero, FileMode.Open, 0, 0)
                    'note this doesn't specify read or write access because the query requires neither read nor write access.

                    'If we got a proper HIDHandle
                    If Not HIDHandle.IsInvalid Then

                        ' HidD_GetAttributes requires Size to be set to the structure size before
                        ' the call.
                        MyHid.DeviceAttributes.Size = System.Runtime.InteropServices.Marshal.SizeOf(MyHid.DeviceAttributes)

                        'Get the device's attributes.
                        If Hid.HidD_GetAttributes(HIDHandle, MyHid.DeviceAttributes) Then

                            'Find out if the device matches the one we're looking for.
                            If (MyHid.DeviceAttributes.VendorID = VendorID) And (MyHid.DeviceAttributes.ProductID = ProductID) Then

                                'Found the device.
                                DeviceDetected = True

                                'Set the VersionNumber label.
                                VersionNumber = MyHid.DeviceAttributes.VersionNumber

                                'Get the PNP string descriptors, with a 126 character limit to the string.
                                StringBuffer = Marshal.AllocHGlobal(126) 'Don't know what the string length limit is, just that it's <= 126

                                'Get the module string desciptors, Manufacturer, Product, Serial Number. each into stringbuffer
                                If Hid.HidD_GetManufacturerString(HIDHandle, StringBuffer, 126) = True Then ManufacturerString = Marshal.PtrToStringAuto(StringBuffer)
                                If Hid.HidD_GetProductString(HIDHandle, StringBuffer, 126) = True Then ProductString = Marshal.PtrToStringAuto(StringBuffer)
                                If Hid.HidD_GetSerialNumberString(HIDHandle, StringBuffer, 126) = True Then SerialString = Marshal.PtrToStringAuto(StringBuffer)
                                Marshal.FreeHGlobal(StringBuffer)

                                'Missing info is set to N/A
                                If ManufacturerString = Nothing Then ManufacturerString = "N/A"
                                If ProductString = Nothing Then ProductString = "N/A"
                                If SerialString = Nothing Then SerialString = "N/A"

                                'Save the DevicePathName for future reference.
                                DevicePathName = DevicePathNameString(MemberIndex) 'Used to compare with removed USB devices in the USB detach code

                            Else

                                DeviceDetected = False
                                HIDHandle.Close() 'Device was attached, but it wasn't the right vid and pid, so close the handle
                            End If

                        Else

                            'There was a problem in retrieving the information.
                            DeviceDetected = False
                            HIDHandle.Close() 'Device was attached, but HID attributes could not be gotten, so close the handle and try again
                        End If

                    End If


                    'Keep looking until we find the device or there are no more left to examine.
                    MemberIndex = MemberIndex + 1

                Loop Until ((MemberIndex = DevicePathNameString.Length) OrElse (DevicePathNameString(MemberIndex) = vbNullString) Or (DeviceDetected = True))

            End If

            If DeviceDetected = True Then 'If device was connected/found
                'Learn the capabilities of the device.
                MyHid.Capabilities = MyHid.GetDeviceCapabilities(HIDHandle)

                HIDUsage = MyHid.GetHidUsage(MyHid.Capabilities)

                'Get the Input/Output reports buffer size.
                USBInDataLength = MyHid.Capabilities.InputReportByteLength
                USBOutDataLength = MyHid.Capabilities.OutputReportByteLength

                'Close the handle now that we've gotten the HID info
                'and open it again with read and write access
                HIDHandle.Close()
                ' Reopened with read and write access, because the first open was for querying
                ' only.
                HIDHandle = CreateFile(DevicePathName, GENERIC_READ Or GENERIC_WRITE, FileShare.ReadWrite, IntPtr.Zero, FileMode.Open, 0, 0)
                If (HIDHandle.IsInvalid = True) Then 'Can't open the handle. May be open in another app.

                    ExclusiveAccess = True
                    DeviceDetected = False

                Else

                    'Set up the input and output buffers.
                    If MyHid.Capabilities.InputReportByteLength > 0 Then

                        Array.Resize(InputReportData, MyHid.Capabilities.InputReportByteLength)

                        ' The buffer equals one input report, and isAsync is False to match the
                        ' handle opened without overlapped flags.
                        FileStreamDeviceData = New System.IO.FileStream(HIDHandle, FileAccess.ReadWrite, InputReportData.Length, False)

                    End If

                    If (MyHid.Capabilities.OutputReportByteLength > 0) Then

                        Array.Resize(OutputReportData, MyHid.Capabilities.OutputReportByteLength)

                    End If

                    'Flush any waiting reports in the input buffer.
                    Call MyHid.FlushQueue(HIDHandle)
                End If

            End If           'Connected/unplugged

            If DeviceDetected = True Then
                DeviceConnected()
            Else
                DeviceDisconnected()
            End If

            Return DeviceDetected

        Catch ex As Exception
            Throw
        End Try


    End Function
#End Region 'Create Instance of HID

    Private Sub ReadWriteThread_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ReadWriteThread.DoWork
        Dim InputReportData() As Byte = Nothing
        Dim OutputReportData() As Byte = Nothing

        Do
            ' Any exception in one exchange is dropped and the loop continues, so a device
            ' vanishing mid-transfer does not end the worker.
            Try
                If DeviceAttached And EnableUSBWrite Then 'If you want to write the data (if the device is connected and it has not already been written for this USB packet)
                    ' In manual and timed modes this clears the flag, so each button press or
                    ' timer tick produces exactly one write/read pair. Continuous mode keeps it
                    ' set.
                    EnableUSBWrite = ContinousUSBWrite 'If continous write mode, enable writes, otherwise disable

                    ' True converts to -1 (all bits set), so And with the length is nonzero only
                    ' when the report length is nonzero and the stream can write.
                    If (MyHid.Capabilities.OutputReportByteLength And (FileStreamDeviceData.CanWrite = True)) Then

                        Array.Resize(OutputReportData, MyHid.Capabilities.OutputReportByteLength)

                        DeviceWrite(OutputReportData)
                        FileStreamDeviceData.Write(OutputReportData, 0, OutputReportData.Length)
                    End If

                    If (MyHid.Capabilities.InputReportByteLength And (FileStreamDeviceData.CanRead = True)) Then

                        Array.Resize(InputReportData, MyHid.Capabilities.InputReportByteLength)

                        'Initially set the report buffers to FFh.
                        'Ensures the buffers aren't filled with 0's.

                        InputReportData(0) = 0
                        ' Byte 0 is the report ID and is left at 0. The rest are prefilled with
                        ' FFh so a short read is not mistaken for all-zero data.
                        For Index = 1 To InputReportData.Length - 1

                            InputReportData(Index) = 255

                        Next

                        ' The stream is synchronous, so this waits for one full input report
                        ' before the form data is updated.
                        FileStreamDeviceData.Read(InputReportData, 0, InputReportData.Length)

                        DeviceReadUpdate(InputReportData)
                    End If
                Else
                    ' Sleeps only when nothing is due to be sent.
                    Thread.Sleep(5) 'For a bit of time between reads, so we're just not eating every bit of processor time


                End If 'Device attached

            Catch ex As Exception

            End Try 'Continue tish loop regardless, makes program run longer then mysteriously stops working when device is unplugged
        Loop While (1)
    End Sub

    Private Sub DisconnectHID() 'Subrutine called when software is closed
        'Close open handles.
        If (FileStreamDeviceData Is Nothing = False) Then FileStreamDeviceData.Close()
        ' AndAlso keeps IsInvalid from being read on a handle that was never created.
        If (HIDHandle Is Nothing = False) AndAlso (HIDHandle.IsInvalid = False) Then HIDHandle.Close()

        DeviceDetected = False

    End Sub

#Region "Form Functions (Not Critical)"

    Private Sub Project_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        FormClose()
        ' ConnectionTried is set at the start of FindTheHid, so this covers any attempt,
        ' successful or not.
        If ConnectionTried = True Then 'Don't run this if we never connected
            Try 'Don't hang on shutdown on disconnect
                Try 'Don't hang on shutdown on unregister
                    DisconnectHID()
                    MyDeviceManagement.StopReceivingDeviceNotifications(DeviceNotificationHandle)
                Catch ex As Exception
                    Throw
                End Try
            Catch ex As Exception
                Throw
            End Try
        End If
    End Sub

    Public Sub FormStarup()

        Dim IndexB As Byte



        For IndexB = 0 To 11

            ' TRIState uses 0 for output, 1 for input and 2 for peripheral use such as PWM.
            ' Indices 0 to 7 map to the bits of bytes 4 and 6, and 8 to 11 map to bits 4 to 7 of
            ' bytes 3 and 5.
            TRIState(IndexB) = 1 'Make everything an input

            DigitalState(IndexB) = 0 'Make everything low

            ADCValue(IndexB) = 0

            ADCVoltage(IndexB) = 0

        Next

        For IndexB = 4 To 7

            ' Only indices 4 to 7 are ever read or sent.
            WPUSetting(IndexB) = 1

        Next


        RB4An.Text = "Analog Input"
        RB5An.Text = "Analog Input"
        RC0An.Text = "Analog Input"
        RC1An.Text = "Analog Input"
        RC2An.Text = "Analog Input"
        RC3An.Text = "Analog Input"
        RC6An.Text = "Analog Input"
        RC7An.Text = "Analog Input"
        DACResolution.Text = "Resolution: 5 bits"
        DACVoltage.Text = "Voltage: N/A"
        PWMDeadBandLabel.Text = "Dead Band Delay (ns):"
        PWMDutyResolution.Text = "Duty Resolution: N/A"
        PWMDutyLabel.Text = "Duty: N/A"



        FormUpdateTimer.Enabled = True


    End Sub

    Private Sub FormClose()
        'Run before the rest of the Project_FormClosed sub
    End Sub

    Private Sub DeviceConnected()

        DeviceAttached = True

        FormUpdateTimer.Enabled = True
        BootloaderButton.Enabled = True

        USBWriteModeSelectionUpdate()

        'Group box data update
        GroupBoxDeviceInformation.BackColor = Color.DarkGreen
        LabelStatus.Text = "Status: Connected"
        ' One byte of each report is the report ID, so a 65-byte report shows as 64.
        LabelInputDataLength.Text = "Input Data Length: " & (USBInDataLength - 1).ToString
        LabelOutputDataLength.Text = "Output Data Length: " & (USBOutDataLength - 1).ToString
        ' The high byte is the major number and the low byte the two-digit minor number, so 258
        ' shows as "1.02".
        LabelVersion.Text = "Version: " + (VersionNumber \ 256).ToString + "." + (VersionNumber Mod 256).ToString("D2")
        LabelManufacturer.Text = "Manufacturer: " + ManufacturerString
        LabelProduct.Text = "Product: " + ProductString
        LabelSerial.Text = "Serial: " + SerialString

    End Sub

    Private Sub DeviceDisconnected()

        DeviceAttached = False

        FormUpdateTimer.Enabled = False
        BootloaderButton.Enabled = False

        USBWriteModeSelectionUpdate()

        'Group box data update
        GroupBoxDeviceInformation.BackColor = Color.DarkRed
        Microcontroller.Text = "Microcontroller: N/A"
        MicrocontrollerRevision.Text = "Microcontroller Revision: N/A"
        LabelStatus.Text = "Status: Disconnected"
        LabelInputDataLength.Text = "Input Data Length: N/A"
        LabelOutputDataLength.Text = "Output Data Length: N/A"
        LabelVersion.Text = "Version: N/A"
        LabelManufacturer.Text = "Manufacturer: N/A"
        LabelProduct.Text = "Product: N/A"
        LabelSerial.Text = "Serial: N/A"
        ManufacturerString = "N/A"
        ProductString = "N/A"
        SerialString = "N/A"

        'Clear ADC input

        VddLabel.Text = "Vdd: N/A"
        ADCResolution.Text = "ADC Resoultion: N/A"

        'Clear input capture

        RB4An.Text = "Analog Input"

        'Clear output compare
        VddLabel.Text = "Vdd: N/A"
        ADCResolution.Text = "ADC Resoultion: N/A"

        RB4Analog.Value = 0

        'Clear PWM
        DACResolution.Text = "Resolution: 5 bits"
        PWMDeadBandLabel.Text = "Dead Band Delay (ns):"
        PWMDutyResolution.Text = "Duty Resolution: N/A"
        PWMDutyLabel.Text = "Duty: N/A"

    End Sub

#End Region 'Form Functions (Not Critical)

#Region "Data Update"

    Private Sub USBUpdateTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles USBUpdateTimer.Tick
        ' The tick only sets the flag, and the worker thread performs the exchange on its next
        ' pass.
        EnableUSBWrite = True
    End Sub

    Private Sub DeviceReadUpdate(ByVal USBInData() As Byte)

        Dim IndexA, IndexB, IndexC, IndexD, IndexM, IndexADC As Byte

        If FirstCommunication = True Then
            'Update form

            'Device and Revision
            Device = (USBInData(1) * 256) + USBInData(2) And 65520
            Revision = (USBInData(2) And 15)

            'TRIState
            TRIState(0) = Math.Round((USBInData(4) And 1) / 1)
            TRIState(1) = Math.Round((USBInData(4) And 2) / 2)
            TRIState(2) = Math.Round((USBInData(4) And 4) / 4)
            TRIState(3) = Math.Round((USBInData(4) And 8) / 8)
            TRIState(4) = Math.Round((USBInData(4) And 16) / 16)
            TRIState(5) = Math.Round((USBInData(4) And 32) / 32)
            TRIState(6) = Math.Round((USBInData(4) And 64) / 64)
            TRIState(7) = Math.Round((USBInData(4) And 128) / 128)
            TRIState(8) = Math.Round((USBInData(3) And 16) / 16)
            TRIState(9) = Math.Round((USBInData(3) And 32) / 32)
            TRIState(10) = Math.Round((USBInData(3) And 64) / 64)
            TRIState(11) = Math.Round((USBInData(3) And 128) / 128)


            ' Comparison binds tighter than And, so a pin is shown as peripheral-driven (2) only
            ' when it reads as an input and its bit in byte 45 is set. The bit-to-pin mapping here
            ' must stay the same as the one DeviceWrite uses for byte 45.
            If (TRIState(0) = 1 And (USBInData(45) And 1)) Then TRIState(0) = 2
            If (TRIState(1) = 1 And (USBInData(45) And 2)) Then TRIState(1) = 2
            If (TRIState(2) = 1 And (USBInData(45) And 4)) Then TRIState(2) = 2
            If (TRIState(3) = 1 And (USBInData(45) And 8)) Then TRIState(3) = 2 'PWM #1 in RC3/P1A
            If (TRIState(6) = 1 And (USBInData(45) And 16)) Then TRIState(6) = 2
            If (TRIState(7) = 1 And (USBInData(45) And 32)) Then TRIState(7) = 2 'PWM #4 in RC7/P1D
            If (TRIState(8) = 1 And (USBInData(45) And 64)) Then TRIState(8) = 2
            If (TRIState(9) = 1 And (USBInData(45) And 128)) Then TRIState(9) = 2 'PWM #2 in RC0/P1B

            'Digital output/input states
            For IndexA = 4 To 7
                ' Bits 4 to 7 of byte 5 fill DigitalState 8 to 11.
                DigitalState(IndexA + 4) = Math.Round((USBInData(5) And (Math.Pow(2, IndexA))) / (Math.Pow(2, IndexA)))
            Next

            For IndexB = 0 To 7
                DigitalState(IndexB) = Math.Round((USBInData(6) And (Math.Pow(2, IndexB))) / (Math.Pow(2, IndexB)))
            Next

            'WPUSetting
            For IndexC = 4 To 7
                WPUSetting(IndexC) = Math.Round((USBInData(7) And (Math.Pow(2, IndexC))) / (Math.Pow(2, IndexC)))
            Next

            'PWM setting
            PWMOptions = USBInData(8)
            PWMDuty = USBInData(9)
            PWMDeadBand = USBInData(10)
            Timer2Options = USBInData(11)
            PR2Value = USBInData(12)
            PWMSteer = USBInData(13)

            'DAC Setting
            DACOptions = USBInData(14)
            DACOutput = USBInData(15)

        Else


            'Digital output/input states
            For IndexD = 4 To 7
                'Only update inputs, so our outputs set in the form aren't overwritten
                If (TRIState(IndexD + 4) = 1) Then
                    ' Unlike the first read, this stores the raw masked bit rather than 0 or 1, so
                    ' bit 6 set gives 64. DeviceWrite only tests DigitalState for nonzero, so any
                    ' nonzero value counts as high.
                    DigitalState(IndexD + 4) = (USBInData(5) And (Math.Pow(2, IndexD)))
                End If
            Next

            For IndexM = 0 To 7

                If (TRIState(IndexM) = 1) Then
                    DigitalState(IndexM) = (USBInData(6) And (Math.Pow(2, IndexM)))
                End If

            Next

        End If


        'ADC Config resolution update
        Resolution = (USBInData(46) And (&HF0)) >> 4
        ' Resolution is the high nibble of byte 46, so a value of 10 gives MaxADC = 1023.
        MaxADC = (Math.Pow(2, Resolution)) - 1

        'ADC config Fixed Voltage referance (FVR)
        FVRSetting = (USBInData(46) And (&HF))

        'ADC FVR Or VDD Value
        RefADCIn = USBInData(63) * 256 + USBInData(64)
        If FVRSetting = 1 Then
            ' The reference channel is measured against Vdd on a fixed 1023 scale, whatever
            ' Resolution is. For example, 317 counts with FVRSetting 1 gives Vdd = 1024*1023/317 ≈
            ' 3305.
            Vdd = Math.Round((1024.0 * 1023) / RefADCIn)
        ElseIf FVRSetting = 2 Then
            Vdd = Math.Round((2048.0 * 1023) / RefADCIn)
        Else
            Vdd = Math.Round((4096.0 * 1023) / RefADCIn)
        End If


        ' Cleared only after the ADC settings and Vdd are decoded and shown, so FormOutputUpdate
        ' sees the new values and the form timer reads no control before they are on it.
        If FirstCommunication = True Then
            FormOutputUpdate()
            FirstCommunication = False
        End If

        'ADC Update
        For IndexADC = 0 To 7

            Select Case (IndexADC)

                Case 0, 1, 2, 3
                    ' Channel i arrives big-endian in bytes 47+2i and 48+2i. Channels 4 to 7 are
                    ' stored at indices 6 to 9, so channel 5 reads bytes 57 and 58 into
                    ' ADCValue(7).
                    ADCValue(IndexADC) = USBInData(IndexADC * 2 + 47) * 256 + USBInData(IndexADC * 2 + 48)
                    ' Scales counts to Vdd. For example, 512 of 1023 counts at Vdd 3305 gives
                    ' about 1654.
                    ADCVoltage(IndexADC) = Math.Round((1 * ADCValue(IndexADC) / (MaxADC) * Vdd))
                Case 4, 5, 6, 7
                    ADCValue(IndexADC + 2) = USBInData(IndexADC * 2 + 47) * 256 + USBInData(IndexADC * 2 + 48)
                    ADCVoltage(IndexADC + 2) = Math.Round((1 * ADCValue(IndexADC + 2) / (MaxADC) * Vdd))

            End Select
        Next

    End Sub

    Private Sub DeviceWrite(ByRef USBOutData() As Byte)

        Dim Index As Integer
        Dim IndexA, IndexB, IndexC As Byte

        For Index = 0 To USBOutData.Length - 1
            ' Every byte not explicitly set below goes out as FFh.
            USBOutData(Index) = &HFF
        Next Index

        ' Byte 0 is the HID report ID.
        USBOutData(0) = &H0 'Set version for HID

        If FirstCommunication = False Then 'Get our current configuration and change our preset USBOutData[]

            'Enter Bootloader Mode Command And Update USBOutData[]

            If (EnterBootloader = True) Then
                EnterBootloader = False

                ' Forces the next exchange to be a plain read, so the form is refilled from
                ' whatever state the board reports afterwards.
                FirstCommunication = True
                USBOutData(1) = &HAA
                USBOutData(2) = &H64
            Else

                USBOutData(1) = &HAA
                USBOutData(2) = &HAA
            End If

            'Set all data direction bits assigned to current GUI settings (otherwise will write over inputs with outputs
            USBOutData(3) = &H0 'TRISA Tristate Control Registers
            USBOutData(4) = &H0 'TRISB
            USBOutData(5) = &H0 'PORTA Output Register
            USBOutData(6) = &H0 'PORTB
            USBOutData(7) = &H0 'WPUTB Weak Pullup Registers

            USBOutData(45) = &H0 'Enables/Disables PWM etc..

            For IndexA = 4 To 7
                'USBOutData(5) Port A
                'USBOutData(3) TRISA
                If TRIState(IndexA + 4) = 0 Then

                    'as seen in the digital output which is necessary for output pins
                    If DigitalState(IndexA + 4) Then USBOutData(5) = USBOutData(5) + (Math.Pow(2, IndexA))

                ElseIf TRIState(IndexA + 4) = 1 Then

                    'Digital input state does not matter there fore ignore it. These inputs can be either TRI or Analog inputs
                    USBOutData(3) = USBOutData(3) + (Math.Pow(2, IndexA))

                ElseIf TRIState(IndexA + 4) = 2 Then

                    USBOutData(3) = USBOutData(3) + (Math.Pow(2, IndexA))

                    'Cannot be a normal input
                    Select Case (IndexA + 4 - 8)

                        Case Is = 0 'RC3 is active, the bit is added to byte 45
                            USBOutData(45) = USBOutData(45) + 64
                        Case Is = 1 'RC7 is active, the bit is added to byte 45
                            USBOutData(45) = USBOutData(45) + 128

                    End Select


                End If

            Next

            For IndexB = 0 To 7
                'USBOutData[6] Port B
                'USBOutData[4] TRISB
                If TRIState(IndexB) = 0 Then
                    'as seen in the digital output which is necessary for output pins
                    If DigitalState(IndexB) Then USBOutData(6) = USBOutData(6) + (Math.Pow(2, IndexB))
                ElseIf TRIState(IndexB) = 1 Then
                    'Digital input state does not matter there fore ignore it. These inputs can be either TRI or Analog inputs
                    USBOutData(4) = USBOutData(4) + (Math.Pow(2, IndexB))
                ElseIf TRIState(IndexB) = 2 Then

                    USBOutData(4) = USBOutData(4) + (Math.Pow(2, IndexB))

                    Select Case (IndexB)

                        Case 0, 1, 2, 3
                            USBOutData(45) = USBOutData(45) + Math.Pow(2, IndexB)
                        Case Is = 6
                            USBOutData(45) = USBOutData(45) + 16
                        Case Is = 7
                            USBOutData(45) = USBOutData(45) + 32
                    End Select


                End If
            Next

            'USBOutData[7]
            For IndexC = 4 To 7
                'Weak pullups
                USBOutData(7) = USBOutData(7) + (Math.Pow(2, IndexC) * WPUSetting(IndexC))
            Next

            'PWM
            USBOutData(8) = PWMOptions
            USBOutData(9) = PWMDuty
            USBOutData(10) = PWMDeadBand
            USBOutData(11) = Timer2Options
            USBOutData(12) = PR2Value
            USBOutData(13) = PWMSteer

            'DAC
            USBOutData(14) = DACOptions
            USBOutData(15) = DACOutput

            'Save Settings Command
            'USBOutData[16]: 10101010 (Save in EEPROM)   01010101 (Load From EEPROM)

            If (SaveSettings = True) Then
                SaveSettings = False
                USBOutData(16) = &HAA

            ElseIf LoadSettings = True Then
                ' Load wins only when Save is not also pending. The next reply is read back as a
                ' first communication, so the loaded settings replace the form's values.
                FirstCommunication = True 'Read the loaded settings into the form
                LoadSettings = False
                USBOutData(16) = &H55
            End If
        Else
            ' The first exchange sends zeros in bytes 1 and 2 and leaves every other byte at FFh,
            ' so no pin configuration is written until the form has been filled from the device's
            ' reply.
            USBOutData(1) = &H0
            USBOutData(2) = &H0

        End If

    End Sub

    Private Sub USBWriteModeSelectionUpdate()

        If USBCommunicationDisableButton.Checked Then
            EnableUSBWrite = False
            DataUpdateButton.Enabled = False
            NumericUpDown1.Enabled = False
            USBUpdateTimer.Enabled = False
            ContinousUSBWrite = False
        ElseIf USBManualCommunicationButton.Checked Then
            EnableUSBWrite = True
            ' Manual sending is offered only while a device is attached.
            DataUpdateButton.Enabled = DeviceAttached
            NumericUpDown1.Enabled = False
            USBUpdateTimer.Enabled = False
            ContinousUSBWrite = False
        ElseIf USBTimedCommunicationButton.Checked Then
            EnableUSBWrite = True
            DataUpdateButton.Enabled = False
            NumericUpDown1.Enabled = True
            ' The interval is set only when the value is nonzero, because Timer.Interval rejects
            ' values of zero or less.
            If CBool(NumericUpDown1.Value) Then USBUpdateTimer.Interval = CInt(NumericUpDown1.Value)
            USBUpdateTimer.Enabled = True
            ContinousUSBWrite = False
        ElseIf USBContinousCommunicationButton.Checked Then
            EnableUSBWrite = True
            DataUpdateButton.Enabled = False
            USBUpdateTimer.Enabled = False
            ContinousUSBWrite = True
        End If

    End Sub

#End Region 'Data Update

End Class 'Project
