<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Project
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base Form is disposed even if disposing the component list
        ' throws.
        Try
            ' components stays Nothing when the designer added no components that need disposal.
            ' When disposing is False the call comes from the finalizer, and managed objects must
            ' not be touched then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RC0In As System.Windows.Forms.RadioButton
    Friend WithEvents RC0Out As System.Windows.Forms.RadioButton
    Friend WithEvents RB7Settings As System.Windows.Forms.GroupBox
    Friend WithEvents RB7Digital As System.Windows.Forms.Button
    Friend WithEvents RB7WPU As System.Windows.Forms.CheckBox
    Friend WithEvents RB7In As System.Windows.Forms.RadioButton
    Friend WithEvents RB7Out As System.Windows.Forms.RadioButton
    Friend WithEvents RB6Settings As System.Windows.Forms.GroupBox
    Friend WithEvents RB6Digital As System.Windows.Forms.Button
    Friend WithEvents RB6WPU As System.Windows.Forms.CheckBox
    Friend WithEvents RB6In As System.Windows.Forms.RadioButton
    Friend WithEvents RB6Out As System.Windows.Forms.RadioButton
    Friend WithEvents RB5Settings As System.Windows.Forms.GroupBox
    Friend WithEvents RB5Digital As System.Windows.Forms.Button
    Friend WithEvents RB5WPU As System.Windows.Forms.CheckBox
    Friend WithEvents RB5An As System.Windows.Forms.RadioButton
    Friend WithEvents RB5In As System.Windows.Forms.RadioButton
    Friend WithEvents RB5Out As System.Windows.Forms.RadioButton
    Friend WithEvents RB4Settings As System.Windows.Forms.GroupBox
    Friend WithEvents RB4Digital As System.Windows.Forms.Button
    Friend WithEvents RB4WPU As System.Windows.Forms.CheckBox
    Friend WithEvents RB4An As System.Windows.Forms.RadioButton
    Friend WithEvents RB4In As System.Windows.Forms.RadioButton
    Friend WithEvents RB4Out As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxDeviceInformation As System.Windows.Forms.GroupBox
    Friend WithEvents MicrocontrollerRevision As System.Windows.Forms.Label
    Friend WithEvents Microcontroller As System.Windows.Forms.Label
    Friend WithEvents BootloaderButton As System.Windows.Forms.Button
    Friend WithEvents ADCResolution As System.Windows.Forms.Label
    Friend WithEvents VddLabel As System.Windows.Forms.Label
    Friend WithEvents LabelSerial As System.Windows.Forms.Label
    Friend WithEvents LabelProduct As System.Windows.Forms.Label
    Friend WithEvents LabelManufacturer As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents LabelOutputDataLength As System.Windows.Forms.Label
    Friend WithEvents LabelInputDataLength As System.Windows.Forms.Label
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents DACSet As System.Windows.Forms.TrackBar
    Friend WithEvents DACVoltage As System.Windows.Forms.Label
    Friend WithEvents DACResolution As System.Windows.Forms.Label
    Friend WithEvents HelpInfoButton As System.Windows.Forms.Button
    Friend WithEvents AboutButton As System.Windows.Forms.Button
    Friend WithEvents PWMSettings As System.Windows.Forms.GroupBox
    Friend WithEvents PWMDutyLabel As System.Windows.Forms.Label
    Friend WithEvents PWMDutySelect As System.Windows.Forms.TrackBar
    Friend WithEvents PWMDisabled As System.Windows.Forms.RadioButton
    Friend WithEvents PWMSingleEnable As System.Windows.Forms.RadioButton
    Friend WithEvents PWMFrequency As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PWMDutyResolution As System.Windows.Forms.Label
    Friend WithEvents P1A As System.Windows.Forms.CheckBox
    Friend WithEvents HalfBridge As System.Windows.Forms.RadioButton
    Friend WithEvents FullBridgeReverse As System.Windows.Forms.RadioButton
    Friend WithEvents FullBridgeForward As System.Windows.Forms.RadioButton
    Friend WithEvents P1D As System.Windows.Forms.CheckBox
    Friend WithEvents P1C As System.Windows.Forms.CheckBox
    Friend WithEvents P1B As System.Windows.Forms.CheckBox
    Friend WithEvents PWMDeadBandLabel As System.Windows.Forms.Label
    Friend WithEvents DeadBandSelect As System.Windows.Forms.TrackBar
    Friend WithEvents P1AP1CActiveLow As System.Windows.Forms.CheckBox
    Friend WithEvents P1BP1DActiveLow As System.Windows.Forms.CheckBox
    Friend WithEvents RestoreSettings As System.Windows.Forms.Button
    Friend WithEvents SaveSettingsButton As System.Windows.Forms.Button
    Friend WithEvents WebLink As System.Windows.Forms.RichTextBox

#Region "Variables"
    Private LoadSettings As Boolean = False                         'settings need to be loaded
    Private SaveSettings As Boolean = False                         'settings need to be saved
    Private FirstCommunication As Boolean = True                    'first time communication so all the data has to be updated
    Private FirstSettings As Boolean = True                         'first time to update the settings on the form
    Private DeviceAttached As Boolean = False                       'device is connected
    Private EnterBootloader As Boolean = False                      'exit to bootloader
    Private EnableUSBWrite As Boolean = False                       'enable transfer data to the microcontroller
    Private ContinousUSBWrite As Boolean = False                    'enable continous packet transfer to microcontroller
    'current parameters
    Private Device As UInt16                                        'device type
    Private Revision As UInt16                                      'device revision
    ''' <summary>
    ''' UInt16 holds 0 to 65535, so a reading up to MaxADC fits, but assigning a negative value
    ''' throws OverflowException.
    ''' </summary>
    Private ADCIn As UInt16 = 0                                     'ADC input
    Private FVRSetting As Byte = 1                                  'FVR settings
    Private Resolution As Byte = 10                                 'adc resolution
    ''' <summary>
    ''' Must equal 2^Resolution - 1; with Resolution 10 that is 1024 - 1 = 1023. If Resolution
    ''' changes, update this too; for 12 bits it becomes 4095.
    ''' </summary>
    Private MaxADC As UInt16 = 1023                                 '2^resolution-1
    Private Vdd As UInt16 = 0                                       'Vdd Voltage
    Private RefADCIn As UInt16 = 0                                  'ADC Reference measurement
    Private PWMOptions As Byte = 0                                  'current PWM settings
    ''' <summary>
    ''' Byte fields hold only 0 to 255. With VB's default overflow checking, assigning a larger or
    ''' negative value throws instead of wrapping.
    ''' </summary>
    Private PWMDuty As Byte = 0                                     'duty cycle value
    Private PWMDeadBand As Byte = 0                                 'PWM deadband value
    Private Timer2Options As Byte = 0                               'timer 2 prescaler and postscaler
    Private PR2Value As Byte = 0                                    'period register
    Private PWMSteer As Byte = 0                                    'PWM steering option
    Private PWMPRMax As Double                                      'max value of PR register for selected frequency
    Private ActualPWMDutyValue As UInt16                            'actual duty value stored on PWM
    Private MaxPWMDutyValue As UInt16                               'max value of the duty cycle
    ''' <summary>
    ''' UInt64 cannot hold a negative frequency; the field starts at 20000.
    ''' </summary>
    Private PWMSetFrequency As UInt64 = 20000                       'set frequency, default 20k
    ''' <summary>
    ''' New Byte(3) {} gives upper bound 3, so four elements with indices 0 to 3. These five arrays
    ''' share that length so one index picks matching entries in each.
    ''' </summary>
    Private PWMTimerPrescaler() As Byte = New Byte(3) {}            'PWM timer prescaler for different frequences
    Private ActualPWMFrequency() As Double = New Double(3) {}       'measured frequency
    Private PWMPRValue() As Double = New Double(3) {}               'PR value for a selected frequency
    Private PWMResolution() As Double = New Double(3) {}            'Resolution for selected frequency
    Private PWMMaxDuty() As Double = New Double(3) {}               'Max duty cycle
    Private DACOptions As Byte = 0                                  'DAC settings
    Private DACOutput As Byte = 0                                   'Output voltage on DAC
    Private DACResolutionVoltage As UInt16 = 0                      'Vdd input to DAC
    Private DACVoltageValue As UInt16 = 0                           'voltage value
    ''' <summary>
    ''' Upper bound 12 gives 13 elements, indices 0 to 12, one per pin. TRIState, DigitalState,
    ''' ADCValue and ADCVoltage must stay the same size so one index means the same pin in each.
    ''' </summary>
    Private TRIState() As Byte = New Byte(12) {}                    'store 1=input or 0=output for each Pin
    Private DigitalState() As Byte = New Byte(12) {}                'digital state for 13 pins
    ''' <summary>
    ''' Upper bound 8 gives nine elements, indices 0 to 8.
    ''' </summary>
    Private WPUSetting() As Byte = New Byte(8) {}                   'WPU setting for port B inputs
    Private ADCValue() As UInt16 = New UInt16(12) {}                'ADC value from 13 pins
    Private ADCVoltage() As UInt16 = New UInt16(12) {}              'ADC voltage 
    Private FormInRunning As Boolean = False                        'Input form selection
    Private FormOutRunning As Boolean = False                       'Outpu form selection

    Private Const VendorID As Int32 = &H1234
    Private Const ProductID As Int32 = &H2
    Private USBInDataLength As Byte                                     'length of data that came in
    Private USBOutDataLength As Byte                                    'length of raw data
    Private VersionNumber As UInt16 = 0                                 'version number of the Firmware
    Private StringBuffer As IntPtr                                      'string buffer
    ''' <summary>
    ''' These strings start as Nothing. VB's = "" comparison treats Nothing as empty, but calling a
    ''' member such as Length on them throws NullReferenceException.
    ''' </summary>
    Private ManufacturerString As String = Nothing                      'manufacturer string
    Private ProductString As String = Nothing                           'Product String
    Private SerialString As String = Nothing                            'Serial Number String
    Private DeviceNotificationHandle As IntPtr                          'device notification
    Private ExclusiveAccess As Boolean                                  'Exclusive access
    Private FileStreamDeviceData As System.IO.FileStream                'File stream
    ''' <summary>
    ''' SafeFileHandle closes the operating-system handle when it is disposed or finalized, so the
    ''' handle is released even if no explicit close runs.
    ''' </summary>
    Private HIDHandle As Microsoft.Win32.SafeHandles.SafeFileHandle     'HID Handle
    Private HIDUsage As String                                          'Usage
    Private DeviceDetected As Boolean                                   'device detected
    Private DevicePathName As String                                    'device path name
    Private TransferInProgress As Boolean = False                       'transfer in progress
    Private ConnectionTried As Boolean = False                          'Connection tried
    ''' <summary>
    ''' Field initializers run before the constructor body. These instances already exist when
    ''' InitializeComponent executes and when any designer-wired event fires.
    ''' </summary>
    Private MyDeviceManagement As New DeviceManagement                  'Device Management
    Private MyHid As New Hid                                            'Hid Class
    Private HIDGuid As Guid                                             'HID GUID
#End Region

    ''' <summary>
    ''' InitializeComponent creates every control declared above. Code that reads or sets a control
    ''' must run after this call, or the WithEvents fields are still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
