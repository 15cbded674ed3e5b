''' <summary>
''' The rules the jobs rest on: the PWM arithmetic, the scaling of the analog readings, the mapping of
''' pins to report bits, the first read, save against load, and the pins the DAC and PWM take over.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub PwmTakesTheSmallestPrescalerThatFitsAndSplitsTheDuty()
        Using Bench As New Harness("Vdd=3300")
            Bench.Open()
            Bench.Click("PWMSingleEnable")
            ' 48 MHz / 5 kHz is 9600 clocks: only prescaler 16 brings it under 1024 (600, PR2 149).
            Bench.Find(Of NumericUpDown)("PWMFrequency").Value = 5000
            Bench.WaitFor(Function() Bench.State("T2CON") = 6 AndAlso Bench.State("PR2") = 149, "prescaler 16")
            ' At 20 kHz prescalers 4 and 16 both fit, and 4 gives the finer duty.
            Bench.Find(Of NumericUpDown)("PWMFrequency").Value = 20000
            Bench.WaitFor(Function() Bench.State("T2CON") = 5 AndAlso Bench.State("PR2") = 149, "prescaler 4")
            ' 513 is &H201: the upper eight bits go to CCPR1L, the lower two to bits 4-5 of CCP1CON.
            Bench.Find(Of TrackBar)("PWMDutySelect").Value = 513
            Bench.WaitFor(Function() Bench.State("CCPR1L") = 128 AndAlso Bench.State("CCP1CON") = &H1C, "the split duty")
            Bench.Click("PWMDisabled")
            Bench.WaitFor(Function() Bench.State("T2CON") = 1 AndAlso Bench.State("CCP1CON") = 0, "timer 2 and the PWM off")
        End Using
    End Sub

    <Fact>
    Public Sub AnalogChannelsAreScaledByTheMeasuredVdd()
        Using Bench As New Harness("Vdd=5000", "RC0=500", "RC1=1000", "RC2=1500", "RC3=2000", "RC6=2500", "RC7=3000", "RB4=3500", "RB5=4000")
            Bench.Open()
            Dim Pins As String() = {"RC0", "RC1", "RC2", "RC3", "RC6", "RC7", "RB4", "RB5"}
            For Each Pin As String In Pins
                Bench.Click(Pin & "An")
            Next
            Bench.WaitFor(Function() Bench.State("ANALOG") = 255, "every analog bit")
            ' Each voltage reads round(mV / 5000 * 1023) counts, shown as counts / 1023 * 4988 mV.
            Dim Shown As Integer() = {497, 1000, 1497, 1994, 2496, 2994, 3491, 3988}
            For Index As Integer = 0 To 7
                Dim Pin As String = Pins(Index), Expected As String = "Analog Input: " & Shown(Index) & "mV"
                Bench.WaitFor(Function() Bench.Label(Pin & "An") = Expected, Pin & " at " & Expected)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub PinsMapToTheirReportBitsBothWays()
        Using Bench As New Harness("RB4=3300", "RB5=0", "RB6=3300", "RB7=0", "RC1=3300", "RC7=3300")
            Bench.Open()
            Dim Pins As String() = {"RB4", "RB5", "RB6", "RB7", "RC0", "RC1", "RC2", "RC3", "RC4", "RC5", "RC6", "RC7"}
            For Each Pin As String In Pins
                Dim High As Boolean = Pin = "RB4" OrElse Pin = "RB6" OrElse Pin = "RC1" OrElse Pin = "RC7"
                Assert.Equal(If(High, "1", "0"), Bench.Label(Pin & "Digital"))
            Next
            ' Low inputs first, so every pin starts low as an output.
            Bench.Plug("RB4=0", "RB5=0", "RB6=0", "RB7=0")
            Bench.WaitFor(Function() Pins.All(Function(Pin) Bench.Label(Pin & "Digital") = "0"), "every input low")
            For Each Pin As String In Pins
                Bench.Click(Pin & "Out")
            Next
            For Each Pin As String In {"RB5", "RB7", "RC0", "RC3", "RC6"}
                Bench.Click(Pin & "Digital")
            Next
            Bench.WaitFor(Function() Bench.State("TRISB") = 0 AndAlso Bench.State("TRISC") = 0, "every pin an output")
            Bench.WaitFor(Function() Bench.State("PORTB") = &HA0 AndAlso Bench.State("PORTC") = &H49, "RB5, RB7, RC0, RC3 and RC6 high")
        End Using
    End Sub

    <Fact>
    Public Sub FirstReadFillsTheWindowFromTheBoard()
        Using Bench As New Harness("Vdd=3300")
            Bench.Open()
            Bench.Click("RC1Out")
            Bench.Click("RC1Digital")
            Bench.Click("RB4WPU")
            Bench.Click("DACEnabled")
            Bench.Find(Of TrackBar)("DACSet").Value = 10
            Bench.WaitFor(Function() Bench.State("PORTC") = 2 AndAlso Bench.State("WPUB") = &HE0 AndAlso Bench.State("REFCON2") = 10, "the settings on the board")
            Bench.Click("USBCommunicationDisableButton")
            Bench.Window.Close()

            ' A new window takes everything from the board, outputs included.
            Bench.Open()
            Assert.True(Bench.Find(Of RadioButton)("RC1Out").Checked)
            Assert.Equal("1", Bench.Label("RC1Digital"))
            Assert.False(Bench.Find(Of CheckBox)("RB4WPU").Checked)
            Assert.True(Bench.Find(Of RadioButton)("DACEnabled").Checked)
            Assert.Equal(10, Bench.Find(Of TrackBar)("DACSet").Value)
        End Using
    End Sub

    <Fact>
    Public Sub SaveIsSentBeforeALoadAskedAtTheSameTime()
        Using Bench As New Harness("Vdd=3300")
            Bench.Open()
            Bench.Click("RC1Out")
            Bench.WaitFor(Function() Bench.State("TRISC") = &HFD, "RC1 output")
            Bench.Click("SaveSettingsButton")
            Bench.WaitFor(Function() File.Exists(Bench.BoardFile & ".eeprom"), "the first save")
            Bench.Click("RC1In")
            Bench.WaitFor(Function() Bench.State("TRISC") = &HFF, "RC1 input")

            Bench.Click("USBCommunicationDisableButton")
            Bench.Click("SaveSettingsButton")
            Bench.Click("RestoreSettings")
            Bench.Click("USBManualCommunicationButton")
            ' The first exchange saves RC1 as an input; had it loaded first, RC1 would be saved as
            ' the output the old settings make it.
            Bench.WaitFor(Function() File.ReadAllBytes(Bench.BoardFile & ".eeprom").ElementAtOrDefault(1) = &HFF, "the second save")
        End Using
    End Sub

    <Fact>
    Public Sub DacAndPwmSteeringMakeTheirPinsOutputs()
        Using Bench As New Harness("Vdd=3300")
            Bench.Open()
            Bench.Click("DACEnabled")
            Bench.WaitFor(Function() Bench.State("TRISC") = &HFB, "RC2 an output for the DAC")
            Bench.Click("DACDisabled")
            Bench.Click("RC2In")
            Bench.WaitFor(Function() Bench.State("TRISC") = &HFF, "RC2 an input again")

            Bench.Click("PWMSingleEnable")
            Bench.Click("P1B")
            Bench.Click("P1C")
            Bench.WaitFor(Function() Bench.State("PSTRCON") = &H16 AndAlso Bench.State("TRISC") = &HE7, "RC4 and RC3 outputs for P1B and P1C")
            Bench.Click("P1B")
            Bench.Click("P1C")
            Bench.Click("PWMDisabled")
            Bench.Click("RC3In")
            Bench.Click("RC4In")
            Bench.WaitFor(Function() Bench.State("TRISC") = &HFF, "RC3 and RC4 inputs again")

            Bench.Click("FullBridgeReverse")
            Bench.WaitFor(Function() Bench.State("CCP1CON") = &HCC AndAlso Bench.State("PSTRCON") = &H1F, "the reverse full bridge")
            Bench.WaitFor(Function() Bench.State("TRISC") = &HC3, "RC2 to RC5 outputs for the full bridge")
        End Using
    End Sub

End Class
