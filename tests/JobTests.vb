''' <summary>
''' One test for each job of the program, through the window (or Startup) as a user works it.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub StartFindsTheBoardAndShowsConnected()
        ' Passing a line makes the harness write the board file before the window exists, so Open
        ' waits for the first exchange. Disposal turns communication off, closes the window and
        ' deletes the temporary folder.
        Using Bench As New Harness("Vdd=3300")
            Bench.Open()
            Assert.Equal("Status: Connected", Bench.Label("LabelStatus"))
        End Using
        ' A board that another program holds open for reading and writing is not connected.
        Using Bench As New Harness()
            ' The Held line is written before any window is created, so the window's first look at
            ' the board already sees the board held open.
            Bench.Plug("Vdd=3300", "Held=1")
            ' The window is shown directly, not through Open, because Open would wait ten seconds
            ' for a microcontroller label that a disconnected board never fills.
            Bench.Window = New Project()
            Bench.Window.Show()
            Assert.Equal("Status: Disconnected", Bench.Label("LabelStatus"))
        End Using
        ' Nor is a board behind 128 other HID devices, which fill the list of paths; the window opens.
        Environment.SetEnvironmentVariable("OTHER_HIDS", "128")
        ' Finally clears OTHER_HIDS even when an assertion fails, since the variable belongs to
        ' the whole process and would otherwise reach later tests.
        Try
            Using Bench As New Harness("Vdd=3300")
                Bench.Window = New Project()
                Bench.Window.Show()
                Assert.Equal("Status: Disconnected", Bench.Label("LabelStatus"))
            End Using
        Finally
            Environment.SetEnvironmentVariable("OTHER_HIDS", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub ConsolePausePromptsAndReturnsAfterEnter()
        ' Runs the program's own assembly as a separate process, with console arguments.
        ' UseShellExecute must be False for standard input and output to be redirected, so the
        ' test can read the prompt and answer it.
        Dim Start As New ProcessStartInfo("mono", """" & GetType(Project).Assembly.Location & """ -colour=red -pause") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Using Program As Process = Process.Start(Start)
            Dim Output As String = ""
            ' Reading one character at a time lets the loop stop as soon as the prompt text
            ' arrives, whether or not a line ending follows. Stopping at end of stream makes a
            ' program that exits without prompting fail at the assertion instead of hanging.
            Do Until Output.EndsWith("Press ENTER to continue") OrElse Program.StandardOutput.EndOfStream
                Output &= ChrW(Program.StandardOutput.Read())
            Loop
            Assert.EndsWith("Press ENTER to continue", Output)
            ' False here means the process is still waiting at the prompt 300 ms after printing
            ' it.
            Assert.False(Program.WaitForExit(300))
            ' Sending an empty line is the ENTER the prompt asks for. After it, the program has
            ' ten seconds to exit, and it must exit with code 0.
            Program.StandardInput.WriteLine()
            Assert.True(Program.WaitForExit(10000))
            Assert.Equal(0, Program.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub BoardInformationIsShownOnConnect()
        Using Bench As New Harness("Vdd=5000")
            Bench.Open()
            ' Open has already waited for the first exchange, so every information label is filled
            ' and can be compared without WaitFor.
            Assert.Equal("Input Data Length: 64", Bench.Label("LabelInputDataLength"))
            Assert.Equal("Output Data Length: 64", Bench.Label("LabelOutputDataLength"))
            Assert.Equal("Version: 1.02", Bench.Label("LabelVersion"))
            Assert.Equal("Manufacturer: Stand-in maker", Bench.Label("LabelManufacturer"))
            Assert.Equal("Product: Stand-in logic board", Bench.Label("LabelProduct"))
            Assert.Equal("Serial: STAND-IN-0001", Bench.Label("LabelSerial"))
            Assert.Equal("Microcontroller Revision: 1", Bench.Label("MicrocontrollerRevision"))
            ' The 1.024 V reference reads 210 counts at 5000 mV, and 1024 * 1023 / 210 is 4988.
            Assert.Equal("Vdd: 4988 mV", Bench.Label("VddLabel"))
            Assert.Equal("ADC Resoultion: 10 bits", Bench.Label("ADCResolution"))
        End Using
    End Sub

    <Fact>
    Public Sub PluggingAndUnpluggingConnectsAndDisconnects()
        ' With no lines the board file does not exist, so Open skips its wait and the window
        ' starts disconnected.
        Using Bench As New Harness()
            Bench.Open()
            Assert.Equal("Status: Disconnected", Bench.Label("LabelStatus"))
            ' Creating the file is the arrival. WaitFor keeps pumping messages, so the window can
            ' notice the arrival on its own.
            Bench.Plug("Vdd=3300")
            Bench.WaitFor(Function() Bench.Label("LabelStatus") = "Status: Connected", "the arrival")
            ' Deleting the board file is the removal.
            File.Delete(Bench.BoardFile)
            Bench.WaitFor(Function() Bench.Label("LabelStatus") = "Status: Disconnected", "the removal")
        End Using
    End Sub

    <Fact>
    Public Sub CommunicationModeDecidesWhenTheBoardIsRead()
        Using Bench As New Harness("RC0=0")
            Bench.Open()
            Bench.Click("USBCommunicationDisableButton")
            ' The short idle lets any exchange already in flight end before the board's level
            ' changes.
            Bench.Idle(100)
            Bench.Plug("RC0=3300")
            Bench.Idle(500)
            ' The board now reads high, yet the label still shows 0 after half a second, so no
            ' exchange ran while communication was disabled.
            Assert.Equal("0", Bench.Label("RC0Digital"))
            ' Click waits for a control to be enabled, so the button is checked directly; clicking
            ' it here would only time out.
            Assert.False(Bench.Find(Of Button)("DataUpdateButton").Enabled)

            ' Manual: choosing it sends once, then only Send Data\Update does.
            Bench.Click("USBManualCommunicationButton")
            ' The label can change only through an exchange, and choosing Manual sets off exactly
            ' one.
            Bench.WaitFor(Function() Bench.Label("RC0Digital") = "1", "the exchange on choosing Manual")
            Bench.Plug("RC0=0")
            Bench.Idle(500)
            ' The board went low again but the label keeps 1, because Manual mode sends nothing
            ' until asked.
            Assert.Equal("1", Bench.Label("RC0Digital"))
            Bench.Click("DataUpdateButton")
            Bench.WaitFor(Function() Bench.Label("RC0Digital") = "0", "the exchange on Send Data\Update")

            Bench.Find(Of NumericUpDown)("NumericUpDown1").Value = 50
            Bench.Click("USBTimedCommunicationButton")
            ' Idling after the switch means the level plugged next must be picked up by a later
            ' exchange, not by one the mode change set off.
            Bench.Idle(200)
            Bench.Plug("RC0=3300")
            Bench.WaitFor(Function() Bench.Label("RC0Digital") = "1", "an exchange on the interval")

            Bench.Click("USBContinousCommunicationButton")
            Bench.Idle(200)
            Bench.Plug("RC0=0")
            Bench.WaitFor(Function() Bench.Label("RC0Digital") = "0", "a continuous exchange")
        End Using
    End Sub

    <Fact>
    Public Sub DigitalOutputButtonTogglesThePin()
        Using Bench As New Harness("Vdd=3300")
            Bench.Open()
            Bench.Click("RC1Out")
            Bench.Click("RC1Digital")
            ' &HFD is 1111 1101: bit 1 of TRISC cleared makes RC1 an output, and PORTC 2 is bit 1
            ' high. State returns -1 while the state file cannot be read, so the condition is
            ' simply tried again.
            Bench.WaitFor(Function() Bench.State("TRISC") = &HFD AndAlso Bench.State("PORTC") = 2, "RC1 driven high")
            Bench.WaitFor(Function() Bench.Label("RC1Digital") = "1", "the button showing 1")
            Bench.Click("RC1Digital")
            Bench.WaitFor(Function() Bench.State("PORTC") = 0, "RC1 driven low")
            Bench.WaitFor(Function() Bench.Label("RC1Digital") = "0", "the button showing 0")
        End Using
    End Sub

    <Fact>
    Public Sub DigitalInputShowsTheLevelAndThePullUp()
        Using Bench As New Harness("RC3=3300", "RB6=0")
            Bench.Open()
            Assert.Equal("1", Bench.Label("RC3Digital"))
            Assert.Equal("0", Bench.Label("RB6Digital"))
            ' RB4 floats, so its weak pull-up decides.
            Assert.Equal("1", Bench.Label("RB4Digital"))
            ' Click flips the check box, turning RB4's pull-up off, so the floating pin now reads
            ' low.
            Bench.Click("RB4WPU")
            Bench.WaitFor(Function() Bench.Label("RB4Digital") = "0", "RB4 without its pull-up")
            ' &HE0 keeps bits 5 to 7 set and clears bit 4, which belongs to RB4.
            Assert.Equal(&HE0, Bench.State("WPUB"))
        End Using
    End Sub

    <Fact>
    Public Sub AnalogInputShowsTheVoltage()
        Using Bench As New Harness("Vdd=3300", "RC2=1650")
            Bench.Open()
            Bench.Click("RC2An")
            ' 1650 mV is 512 counts; Vdd is measured as 3305 mV, and 512 / 1023 * 3305 is 1654.
            Bench.WaitFor(Function() Bench.Label("RC2An") = "Analog Input: 1654mV", "the RC2 voltage")
            ' The progress bar holds the raw counts, not millivolts.
            Assert.Equal(512, Bench.Find(Of ProgressBar)("RC2Analog").Value)
            ' Only bit 2 is set, so RC2 is the only analog pin.
            Assert.Equal(4, Bench.State("ANALOG"))
        End Using
    End Sub

    <Fact>
    Public Sub DacDrivesTheChosenLevel()
        Using Bench As New Harness("Vdd=3300")
            Bench.Open()
            Bench.Click("DACEnabled")
            Bench.Find(Of TrackBar)("DACSet").Value = 16
            ' The track bar value goes unchanged into REFCON2.
            Bench.WaitFor(Function() Bench.State("REFCON1") = &HA0 AndAlso Bench.State("REFCON2") = 16, "the DAC settings")
            ' 16 steps of 3305 / 32 mV.
            Bench.WaitFor(Function() Bench.Label("DACVoltage") = "Voltage: 1652 mV", "the DAC voltage")
            ' 3305 / 32 is 103.28, shown as 103 mV.
            Assert.Equal("Resolution: 5 bits; 103 mV", Bench.Label("DACResolution"))
        End Using
    End Sub

    <Fact>
    Public Sub PwmSetsFrequencyDutyAndSteering()
        Using Bench As New Harness("Vdd=3300")
            Bench.Open()
            Bench.Find(Of NumericUpDown)("PWMFrequency").Value = 100000
            Bench.Click("PWMSingleEnable")
            Bench.Click("P1A")
            ' 48 MHz / 100 kHz is 480 clocks, so the duty track bar runs from 0 to 480. PR2 is 480
            ' / 4 - 1 = 119, and T2CON 4 is timer 2 on with prescaler 1.
            Bench.WaitFor(Function() Bench.Find(Of TrackBar)("PWMDutySelect").Maximum = 480, "the duty range at 100 kHz")
            Bench.Find(Of TrackBar)("PWMDutySelect").Value = 240
            ' A duty of 240 is &HF0: its upper eight bits, 60, go to CCPR1L, and its lower two
            ' bits are 0.
            Bench.WaitFor(Function() Bench.State("CCPR1L") = 60, "the duty")
            Assert.Equal(&HC, Bench.State("CCP1CON"))
            Assert.Equal(4, Bench.State("T2CON"))
            Assert.Equal(119, Bench.State("PR2"))
            ' Bit 0 steers the PWM to P1A, and bit 4 is set alongside it.
            Assert.Equal(&H11, Bench.State("PSTRCON"))
            Bench.WaitFor(Function() Bench.Label("PWMDutyLabel") = "Duty: 240 = 50.00%", "the duty label")
            ' One step of 480 is 0.208%, shown as 0.21%.
            Assert.Equal("Duty Resolution: 480 = 0.21%", Bench.Label("PWMDutyResolution"))

            Bench.Click("HalfBridge")
            Bench.Click("P1AP1CActiveLow")
            Bench.Find(Of TrackBar)("DeadBandSelect").Value = 6
            Bench.WaitFor(Function() Bench.State("PWM1CON") = 6, "the dead band")
            ' &H80 selects the half bridge, and the low nibble &HE makes P1A and P1C active-low.
            Assert.Equal(&H8E, Bench.State("CCP1CON"))
            ' &H13 adds bit 1 for P1B to P1A's bit 0.
            Assert.Equal(&H13, Bench.State("PSTRCON"))
            ' Each dead-band step is one 12 MHz instruction cycle, 83.33 ns, so 6 steps give
            ' 500.00 ns.
            Bench.WaitFor(Function() Bench.Label("PWMDeadBandLabel") = "Dead Band Delay (ns): 500.00", "the dead band label")
        End Using
    End Sub

    <Fact>
    Public Sub SavedSettingsAreRestored()
        Using Bench As New Harness("Vdd=3300")
            Bench.Open()
            Bench.Click("USBManualCommunicationButton")
            Bench.Click("RC1Out")
            Bench.Click("RB5An")
            Bench.Click("FullBridgeForward")
            Bench.Click("P1AP1CActiveLow")
            Bench.Click("DataUpdateButton")
            ' &HC1 clears bits 1 to 5: RC1 as an output and RC2 to RC5 for the full bridge. &H80
            ' is RB5's analog bit, and &H4E is the forward full bridge with P1A and P1C
            ' active-low.
            Bench.WaitFor(Function() Bench.State("TRISC") = &HC1 AndAlso Bench.State("ANALOG") = &H80 AndAlso Bench.State("CCP1CON") = &H4E, "RC1 output, RB5 analog and the full bridge")
            Bench.Click("SaveSettingsButton")
            Bench.WaitFor(Function() File.Exists(Bench.BoardFile & ".eeprom"), "the save")
            Bench.Click("RC1In")
            Bench.Click("RB5In")
            Bench.Click("P1AP1CActiveLow")
            Bench.Click("PWMDisabled")
            Bench.Click("DataUpdateButton")
            ' Only RC1's bit of TRISC is tested, because turning the PWM off does not return the
            ' bridge pins to inputs.
            Bench.WaitFor(Function() (Bench.State("TRISC") And 2) = 2 AndAlso Bench.State("ANALOG") = 0 AndAlso Bench.State("CCP1CON") = 0, "RC1, RB5 inputs and PWM off")
            Bench.Click("RestoreSettings")
            Bench.WaitFor(Function() Bench.Find(Of RadioButton)("RC1Out").Checked AndAlso Bench.Find(Of RadioButton)("RB5An").Checked AndAlso Bench.Find(Of RadioButton)("FullBridgeForward").Checked, "the restored settings")
            Assert.True(Bench.Find(Of CheckBox)("P1AP1CActiveLow").Checked)
            ' Manual mode: nothing is sent after the restore unless the window asks for it.
            Bench.Idle(300)
            ' The restore put &H4E back on the board, and idling shows no later exchange replaces
            ' it.
            Assert.Equal(&H4E, Bench.State("CCP1CON"))
        End Using
    End Sub

    <Fact>
    Public Sub EnterBootloaderTakesTheBoardOffTheBus()
        Using Bench As New Harness("Vdd=3300")
            Bench.Open()
            Bench.Click("BootloaderButton")
            Bench.WaitFor(Function() Bench.Label("LabelStatus") = "Status: Disconnected", "the board leaving the bus")
            ' The harness treats a missing board file as an unplugged board.
            Assert.False(File.Exists(Bench.BoardFile))
            Bench.Plug("Vdd=3300")
            Bench.WaitFor(Function() Bench.Label("LabelStatus") = "Status: Connected", "the board coming back")
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramAndCloses()
        Using Bench As New Harness("Vdd=3300")
            Bench.Open()
            Bench.Click("AboutButton")
            ' Single also asserts that exactly one About window is open.
            Dim About As AboutBox = Application.OpenForms.OfType(Of AboutBox)().Single()
            Dim Labels As String() = About.Controls.OfType(Of Label)().Select(Function(Shown) Shown.Text).ToArray()
            Assert.Contains("USB Logic Tool", Labels)
            Assert.Contains("Version " & GetType(Project).Assembly.GetName().Version.ToString(), Labels)
            ' Every label's right edge must lie inside the client area, so no text runs off the
            ' right side.
            Assert.All(About.Controls.OfType(Of Label)(), Sub(Shown) Assert.InRange(Shown.Right, 0, About.ClientSize.Width))
            About.Controls.OfType(Of Button)().Single().PerformClick()
            ' The About box's only button both closes and disposes it.
            Assert.True(About.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub HelpShowsTheHelpWindow()
        Using Bench As New Harness("Vdd=3300")
            Bench.Open()
            Bench.Click("HelpInfoButton")
            Dim Help As HelpForm = Application.OpenForms.OfType(Of HelpForm)().Single()
            Assert.Contains("Enter Bootloader", Help.Controls(0).Text)
            ' The harness closes only the main window, so the help window is closed here.
            Help.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheWindowClosesTheBoardHandles()
        Using Bench As New Harness("Vdd=3300")
            ' Counting before Open means any increase belongs to this window.
            Dim Before As Integer = BoardHandles()
            Bench.Open()
            Assert.True(BoardHandles() > Before)
            ' Communication is disabled before closing, as disposal does. Disposal then finds the
            ' window disposed and only deletes the folder.
            Bench.Click("USBCommunicationDisableButton")
            Bench.Window.Close()
            ' An exchange still in flight holds the handle until it ends.
            Bench.WaitFor(Function() BoardHandles() = Before, "the board handles closed")
        End Using
    End Sub

    ''' <summary>
    ''' readlink writes the link target without a terminating null and returns its length, or -1 on
    ''' error.
    ''' </summary>
    Private Declare Function readlink Lib "libc" (ByVal Path As String, ByVal Buffer As Byte(), ByVal Size As IntPtr) As Integer

    ''' <summary>
    ''' The stand-in's board handles are descriptors of /dev/null.
    ''' </summary>
    Private Function BoardHandles() As Integer
        Dim Target(255) As Byte
        ' Each entry in /proc/self/fd is a link to what that descriptor has open. A length of
        ' exactly 9 together with the text "/dev/null" counts it, and an error's -1 never matches.
        Return Directory.GetFiles("/proc/self/fd").Count(Function(Descriptor) readlink(Descriptor, Target, New IntPtr(256)) = 9 AndAlso Text.Encoding.ASCII.GetString(Target, 0, 9) = "/dev/null")
    End Function

End Class
