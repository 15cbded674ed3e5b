' Copies device state from the form's shared fields onto the manual-settings controls, and handles
' the clicks that change that state. Once FirstCommunication is False, each timer tick calls
' FormInputUpdate and then FormOutputUpdate. FormOutputUpdate repaints the device info, each RB
' and RC pin, the DAC and the PWM block from arrays such as TRIState, DigitalState, ADCValue and
' WPUSetting. Pin click handlers toggle or reset entries in DigitalState and, in manual
' communication mode, raise EnableUSBWrite. FormOutRunning and FirstSettings are shared flags: the
' first keeps repaints from nesting, the second lets the PWM frequency control load only on the
' first pass.
Partial Public Class Project
    Inherits System.Windows.Forms.Form

    'FORM UPDATE FUNCTIONS
    Public Sub FormOutputUpdate()
        ' Invoke moves the call onto the UI thread and blocks until that pass finishes, so a
        ' background caller gets the same synchronous repaint as a UI-thread caller.
        If InvokeRequired Then
            Invoke(New FormOutputUpdateDelegate(AddressOf FormOutputUpdate))
        Else
            ' FormOutRunning stops a second pass from starting inside one already underway, for
            ' example when setting a control's Checked or Value raises an event whose handler
            ' leads back here.
            If FormOutRunning = False Then
                FormOutRunning = True
                ' Stays "N/A" for any Device code that matches none of the cases below.
                Dim Mic As String = "N/A"
                Select Case Device
                    Case &H4700 'PIC18LF13K50
                        Mic = "PIC18LF13K50"
                    Case &H4720 'PIC18LF14K50
                        Mic = "PIC18LF14K50"
                    Case &H4740 'PIC18F13K50
                        Mic = "PIC18F13K50"
                    Case &H4760 'PIC18F14K50
                        Mic = "PIC18F14K50"
                End Select
                Microcontroller.Text = "Microcontroller: " & Mic
                MicrocontrollerRevision.Text = "Microcontroller Revision: " & Revision.ToString
                VddLabel.Text = "Vdd: " & Vdd.ToString & " mV"
                ADCResolution.Text = "ADC Resoultion: " & Resolution.ToString & " bits"

                '-----Update RB DIsplay on Manual Settings-----
                If TRIState(8) = 0 Then
                    ' TRIState holds each pin's mode: 0 shows it as an output, 1 as an input and 2
                    ' as an analog input. Indexes 8 to 11 are RB4 to RB7 and 0 to 7 are RC0 to
                    ' RC7. Any other value leaves that pin's controls as they were.
                    RB4An.Text = "Analog Input"
                    RB4Digital.Enabled = True
                    RB4Digital.FlatStyle = FlatStyle.Flat
                    ' The pull-up checkbox is usable only in input mode, so output and analog
                    ' modes disable it.
                    RB4WPU.Enabled = False
                    ' Clearing the bar keeps an old analog reading from showing after the pin
                    ' leaves analog mode.
                    RB4Analog.Value = 0
                    RB4Out.Checked = True
                    ' Outputs are drawn in red shades, DarkRed for 0 and IndianRed for 1; the
                    ' input branch below uses DarkBlue and RoyalBlue the same way.
                    If DigitalState(8) = 0 Then
                        RB4Digital.Text = "0"
                        RB4Digital.BackColor = Color.DarkRed
                    Else
                        RB4Digital.Text = "1"
                        RB4Digital.BackColor = Color.IndianRed
                    End If
                ElseIf TRIState(8) = 1 Then
                    RB4An.Text = "Analog Input"
                    RB4Digital.Enabled = True
                    RB4Digital.FlatStyle = FlatStyle.Flat
                    ' Input mode makes the pull-up checkbox clickable; whether it is ticked is set
                    ' later from WPUSetting.
                    RB4WPU.Enabled = True
                    RB4Analog.Value = 0
                    RB4In.Checked = True
                    If DigitalState(8) = 0 Then
                        RB4Digital.Text = "0"
                        RB4Digital.BackColor = Color.DarkBlue
                    Else
                        RB4Digital.Text = "1"
                        RB4Digital.BackColor = Color.RoyalBlue
                    End If
                ElseIf TRIState(8) = 2 Then
                    ' Analog mode greys out the digital button, ticks the analog radio button and
                    ' shows the reading on the bar.
                    RB4Digital.Enabled = False
                    RB4Digital.FlatStyle = FlatStyle.System
                    RB4WPU.Enabled = False
                    ' Maximum is set before Value so an ADCValue up to MaxADC is already in range
                    ' when it is assigned.
                    RB4Analog.Maximum = MaxADC
                    RB4An.Checked = True
                    ' "F0" rounds the millivolt reading to a whole number, so 1649.6 shows as
                    ' 1650mV.
                    RB4An.Text = "Analog Input: " & ADCVoltage(8).ToString("F0") & "mV"
                    RB4Analog.Value = ADCValue(8)
                End If

                ' RB5 (index 9) uses the same three modes and colours as RB4.
                If TRIState(9) = 0 Then
                    RB5An.Text = "Analog Input"
                    RB5Digital.Enabled = True
                    RB5Digital.FlatStyle = FlatStyle.Flat
                    RB5WPU.Enabled = False
                    RB5Analog.Value = 0
                    RB5Out.Checked = True
                    If DigitalState(9) = 0 Then
                        RB5Digital.Text = "0"
                        RB5Digital.BackColor = Color.DarkRed
                    Else
                        RB5Digital.Text = "1"
                        RB5Digital.BackColor = Color.IndianRed
                    End If
                ElseIf TRIState(9) = 1 Then
                    RB5An.Text = "Analog Input"
                    RB5Digital.Enabled = True
                    RB5Digital.FlatStyle = FlatStyle.Flat
                    RB5WPU.Enabled = True
                    RB5Analog.Value = 0
                    RB5In.Checked = True
                    If DigitalState(9) = 0 Then
                        RB5Digital.Text = "0"
                        RB5Digital.BackColor = Color.DarkBlue
                    Else
                        RB5Digital.Text = "1"
                        RB5Digital.BackColor = Color.RoyalBlue
                    End If
                ElseIf TRIState(9) = 2 Then
                    RB5Digital.Enabled = False
                    RB5Digital.FlatStyle = FlatStyle.System
                    RB5WPU.Enabled = False
                    RB5Analog.Maximum = MaxADC
                    RB5An.Checked = True
                    RB5An.Text = "Analog Input: " & ADCVoltage(9).ToString("F0") & "mV"
                    RB5Analog.Value = ADCValue(9)
                End If

                ' RB6 and RB7 (indexes 10 and 11) have only output and input branches, so a
                ' TRIState of 2 for them changes nothing here.
                If TRIState(10) = 0 Then
                    RB6Digital.Enabled = True
                    RB6Digital.FlatStyle = FlatStyle.Flat
                    RB6WPU.Enabled = False
                    RB6Out.Checked = True
                    If DigitalState(10) = 0 Then
                        RB6Digital.Text = "0"
                        RB6Digital.BackColor = Color.DarkRed
                    Else
                        RB6Digital.Text = "1"
                        RB6Digital.BackColor = Color.IndianRed
                    End If
                ElseIf TRIState(10) = 1 Then
                    RB6Digital.Enabled = True
                    RB6Digital.FlatStyle = FlatStyle.Flat
                    RB6WPU.Enabled = True
                    RB6In.Checked = True
                    If DigitalState(10) = 0 Then
                        RB6Digital.Text = "0"
                        RB6Digital.BackColor = Color.DarkBlue
                    Else
                        RB6Digital.Text = "1"
                        RB6Digital.BackColor = Color.RoyalBlue
                    End If
                End If

                If TRIState(11) = 0 Then
                    RB7Digital.Enabled = True
                    RB7Digital.FlatStyle = FlatStyle.Flat
                    RB7WPU.Enabled = False
                    RB7Out.Checked = True
                    If DigitalState(11) = 0 Then
                        RB7Digital.Text = "0"
                        RB7Digital.BackColor = Color.DarkRed
                    Else
                        RB7Digital.Text = "1"
                        RB7Digital.BackColor = Color.IndianRed
                    End If
                ElseIf TRIState(11) = 1 Then
                    RB7Digital.Enabled = True
                    RB7Digital.FlatStyle = FlatStyle.Flat
                    RB7WPU.Enabled = True
                    RB7In.Checked = True
                    If DigitalState(11) = 0 Then
                        RB7Digital.Text = "0"
                        RB7Digital.BackColor = Color.DarkBlue
                    Else
                        RB7Digital.Text = "1"
                        RB7Digital.BackColor = Color.RoyalBlue
                    End If
                End If

                ' Unlike TRIState, WPUSetting is indexed by port bit: 4 to 7 for RB4 to RB7. Any
                ' nonzero value ticks the box, and this happens even while the box is disabled.
                If WPUSetting(4) = 0 Then
                    RB4WPU.Checked = False
                Else
                    RB4WPU.Checked = True
                End If
                If WPUSetting(5) = 0 Then
                    RB5WPU.Checked = False
                Else
                    RB5WPU.Checked = True
                End If
                If WPUSetting(6) = 0 Then
                    RB6WPU.Checked = False
                Else
                    RB6WPU.Checked = True
                End If
                If WPUSetting(7) = 0 Then
                    RB7WPU.Checked = False
                Else
                    RB7WPU.Checked = True
                End If

                '-----Update RC Display on Manual Settings
                If TRIState(0) = 0 Then
                    ' RC pins use TRIState indexes 0 to 7 and have no pull-up checkbox. RC0 to
                    ' RC3, RC6 and RC7 have the analog branch.
                    RC0An.Text = "Analog Input"
                    RC0Digital.Enabled = True
                    RC0Digital.FlatStyle = FlatStyle.Flat
                    RC0Analog.Value = 0
                    RC0Out.Checked = True
                    If DigitalState(0) = 0 Then
                        RC0Digital.Text = "0"
                        RC0Digital.BackColor = Color.DarkRed
                    Else
                        RC0Digital.Text = "1"
                        RC0Digital.BackColor = Color.IndianRed
                    End If
                ElseIf TRIState(0) = 1 Then
                    RC0An.Text = "Analog Input"
                    RC0Digital.Enabled = True
                    RC0Digital.FlatStyle = FlatStyle.Flat
                    RC0Analog.Value = 0
                    RC0In.Checked = True
                    If DigitalState(0) = 0 Then
                        RC0Digital.Text = "0"
                        RC0Digital.BackColor = Color.DarkBlue
                    Else
                        RC0Digital.Text = "1"
                        RC0Digital.BackColor = Color.RoyalBlue
                    End If
                ElseIf TRIState(0) = 2 Then
                    RC0Digital.Enabled = False
                    RC0Digital.FlatStyle = FlatStyle.System
                    RC0Analog.Maximum = MaxADC
                    RC0An.Checked = True
                    RC0An.Text = "Analog Input: " & ADCVoltage(0).ToString("F0") & "mV"
                    RC0Analog.Value = ADCValue(0)
                End If

                If TRIState(1) = 0 Then
                    RC1An.Text = "Analog Input"
                    RC1Digital.Enabled = True
                    RC1Digital.FlatStyle = FlatStyle.Flat
                    RC1Analog.Value = 0
                    RC1Out.Checked = True
                    If DigitalState(1) = 0 Then
                        RC1Digital.Text = "0"
                        RC1Digital.BackColor = Color.DarkRed
                    Else
                        RC1Digital.Text = "1"
                        RC1Digital.BackColor = Color.IndianRed
                    End If
                ElseIf TRIState(1) = 1 Then
                    RC1An.Text = "Analog Input"
                    RC1Digital.Enabled = True
                    RC1Digital.FlatStyle = FlatStyle.Flat
                    RC1Analog.Value = 0
                    RC1In.Checked = True
                    If DigitalState(1) = 0 Then
                        RC1Digital.Text = "0"
                        RC1Digital.BackColor = Color.DarkBlue
                    Else
                        RC1Digital.Text = "1"
                        RC1Digital.BackColor = Color.RoyalBlue
                    End If
                ElseIf TRIState(1) = 2 Then
                    RC1Digital.Enabled = False
                    RC1Digital.FlatStyle = FlatStyle.System
                    RC1Analog.Maximum = MaxADC
                    RC1An.Checked = True
                    RC1An.Text = "Analog Input: " & ADCVoltage(1).ToString("F0") & "mV"
                    RC1Analog.Value = ADCValue(1)
                End If

                If TRIState(2) = 0 Then
                    RC2An.Text = "Analog Input"
                    RC2Digital.Enabled = True
                    RC2Digital.FlatStyle = FlatStyle.Flat
                    RC2Analog.Value = 0
                    RC2Out.Checked = True
                    If DigitalState(2) = 0 Then
                        RC2Digital.Text = "0"
                        RC2Digital.BackColor = Color.DarkRed
                    Else
                        RC2Digital.Text = "1"
                        RC2Digital.BackColor = Color.IndianRed
                    End If
                ElseIf TRIState(2) = 1 Then
                    RC2An.Text = "Analog Input"
                    RC2Digital.Enabled = True
                    RC2Digital.FlatStyle = FlatStyle.Flat
                    RC2Analog.Value = 0
                    RC2In.Checked = True
                    If DigitalState(2) = 0 Then
                        RC2Digital.Text = "0"
                        RC2Digital.BackColor = Color.DarkBlue
                    Else
                        RC2Digital.Text = "1"
                        RC2Digital.BackColor = Color.RoyalBlue
                    End If
                ElseIf TRIState(2) = 2 Then
                    RC2Digital.Enabled = False
                    RC2Digital.FlatStyle = FlatStyle.System
                    RC2Analog.Maximum = MaxADC
                    RC2An.Checked = True
                    RC2An.Text = "Analog Input: " & ADCVoltage(2).ToString("F0") & "mV"
                    RC2Analog.Value = ADCValue(2)
                End If

                If TRIState(3) = 0 Then
                    RC3An.Text = "Analog Input"
                    RC3Digital.Enabled = True
                    RC3Digital.FlatStyle = FlatStyle.Flat
                    RC3Analog.Value = 0
                    RC3Out.Checked = True
                    If DigitalState(3) = 0 Then
                        RC3Digital.Text = "0"
                        RC3Digital.BackColor = Color.DarkRed
                    Else
                        RC3Digital.Text = "1"
                        RC3Digital.BackColor = Color.IndianRed
                    End If
                ElseIf TRIState(3) = 1 Then
                    RC3An.Text = "Analog Input"
                    RC3Digital.Enabled = True
                    RC3Digital.FlatStyle = FlatStyle.Flat
                    RC3Analog.Value = 0
                    RC3In.Checked = True
                    If DigitalState(3) = 0 Then
                        RC3Digital.Text = "0"
                        RC3Digital.BackColor = Color.DarkBlue
                    Else
                        RC3Digital.Text = "1"
                        RC3Digital.BackColor = Color.RoyalBlue
                    End If
                ElseIf TRIState(3) = 2 Then
                    RC3Digital.Enabled = False
                    RC3Digital.FlatStyle = FlatStyle.System
                    RC3Analog.Maximum = MaxADC
                    RC3An.Checked = True
                    RC3An.Text = "Analog Input: " & ADCVoltage(3).ToString("F0") & "mV"
                    RC3Analog.Value = ADCValue(3)
                End If

                ' RC4 and RC5 have only output and input branches, like RB6 and RB7.
                If TRIState(4) = 0 Then
                    RC4Digital.Enabled = True
                    RC4Digital.FlatStyle = FlatStyle.Flat
                    RC4Out.Checked = True
                    If DigitalState(4) = 0 Then
                        RC4Digital.Text = "0"
                        RC4Digital.BackColor = Color.DarkRed
                    Else
                        RC4Digital.Text = "1"
                        RC4Digital.BackColor = Color.IndianRed
                    End If
                ElseIf TRIState(4) = 1 Then
                    RC4Digital.Enabled = True
                    RC4Digital.FlatStyle = FlatStyle.Flat
                    RC4In.Checked = True
                    If DigitalState(4) = 0 Then
                        RC4Digital.Text = "0"
                        RC4Digital.BackColor = Color.DarkBlue
                    Else
                        RC4Digital.Text = "1"
                        RC4Digital.BackColor = Color.RoyalBlue
                    End If
                End If

                If TRIState(5) = 0 Then
                    RC5Digital.Enabled = True
                    RC5Digital.FlatStyle = FlatStyle.Flat
                    RC5Out.Checked = True
                    If DigitalState(5) = 0 Then
                        RC5Digital.Text = "0"
                        RC5Digital.BackColor = Color.DarkRed
                    Else
                        RC5Digital.Text = "1"
                        RC5Digital.BackColor = Color.IndianRed
                    End If
                ElseIf TRIState(5) = 1 Then
                    RC5Digital.Enabled = True
                    RC5Digital.FlatStyle = FlatStyle.Flat
                    RC5In.Checked = True
                    If DigitalState(5) = 0 Then
                        RC5Digital.Text = "0"
                        RC5Digital.BackColor = Color.DarkBlue
                    Else
                        RC5Digital.Text = "1"
                        RC5Digital.BackColor = Color.RoyalBlue
                    End If
                End If

                If TRIState(6) = 0 Then
                    RC6An.Text = "Analog Input"
                    RC6Digital.Enabled = True
                    RC6Digital.FlatStyle = FlatStyle.Flat
                    RC6Analog.Value = 0
                    RC6Out.Checked = True
                    If DigitalState(6) = 0 Then
                        RC6Digital.Text = "0"
                        RC6Digital.BackColor = Color.DarkRed
                    Else
                        RC6Digital.Text = "1"
                        RC6Digital.BackColor = Color.IndianRed
                    End If
                ElseIf TRIState(6) = 1 Then
                    RC6An.Text = "Analog Input"
                    RC6Digital.Enabled = True
                    RC6Digital.FlatStyle = FlatStyle.Flat
                    RC6Analog.Value = 0
                    RC6In.Checked = True
                    If DigitalState(6) = 0 Then
                        RC6Digital.Text = "0"
                        RC6Digital.BackColor = Color.DarkBlue
                    Else
                        RC6Digital.Text = "1"
                        RC6Digital.BackColor = Color.RoyalBlue
                    End If
                ElseIf TRIState(6) = 2 Then
                    RC6Digital.Enabled = False
                    RC6Digital.FlatStyle = FlatStyle.System
                    RC6Analog.Maximum = MaxADC
                    RC6An.Checked = True
                    RC6An.Text = "Analog Input: " & ADCVoltage(6).ToString("F0") & "mV"
                    RC6Analog.Value = ADCValue(6)
                End If

                If TRIState(7) = 0 Then
                    RC7An.Text = "Analog Input"
                    RC7Digital.Enabled = True
                    RC7Digital.FlatStyle = FlatStyle.Flat
                    RC7Analog.Value = 0
                    RC7Out.Checked = True
                    If DigitalState(7) = 0 Then
                        RC7Digital.Text = "0"
                        RC7Digital.BackColor = Color.DarkRed
                    Else
                        RC7Digital.Text = "1"
                        RC7Digital.BackColor = Color.IndianRed
                    End If
                ElseIf TRIState(7) = 1 Then
                    RC7An.Text = "Analog Input"
                    RC7Digital.Enabled = True
                    RC7Digital.FlatStyle = FlatStyle.Flat
                    RC7Analog.Value = 0
                    RC7In.Checked = True
                    If DigitalState(7) = 0 Then
                        RC7Digital.Text = "0"
                        RC7Digital.BackColor = Color.DarkBlue
                    Else
                        RC7Digital.Text = "1"
                        RC7Digital.BackColor = Color.RoyalBlue
                    End If
                ElseIf TRIState(7) = 2 Then
                    RC7Digital.Enabled = False
                    RC7Digital.FlatStyle = FlatStyle.System
                    RC7Analog.Maximum = MaxADC
                    RC7An.Checked = True
                    RC7An.Text = "Analog Input: " & ADCVoltage(7).ToString("F0") & "mV"
                    RC7Analog.Value = ADCValue(7)
                End If

                'UPDATE DAC SETTINGS
                DACResolutionVoltage = CUShort(Vdd / 32)
                ' DACOutput is a 5-bit code (0 to &H1F) in steps of Vdd / 32; the 1.0 forces floating
                ' division before CUShort rounds. Example: Vdd 3300, DACOutput 16 gives 16 * 3300
                ' / 32 = 1650 mV, and code 31 gives 3197 mV.
                DACVoltageValue = CUShort(1.0 * DACOutput * Vdd / 32)
                ' DACResolutionVoltage is one step of the 5-bit DAC, Vdd / 32 rounded by CUShort.
                ' For example, Vdd 3300 gives 103.125, shown as 103 mV.
                DACResolution.Text = "Resolution: 5 bits; " & DACResolutionVoltage.ToString & " mV"
                DACVoltage.Text = "Voltage: " & DACVoltageValue.ToString & " mV"
                ' The range check means an out-of-range DACOutput is never assigned to DACSet; the
                ' control shows 0 instead.
                If DACOutput >= DACSet.Minimum And DACOutput <= DACSet.Maximum Then
                    DACSet.Value = DACOutput
                Else
                    DACSet.Value = 0
                End If
                ' A DACOptions value of exactly &HA0 is shown as the DAC being on. This test reads
                ' DACSettings.Enabled as the previous pass left it, because the PWM block below is
                ' what sets it. While that group is disabled, neither branch runs and the DAC
                ' controls keep their state.
                If (DACOptions <> &HA0) And (DACSettings.Enabled = True) Then
                    RC2Settings.Enabled = True
                    DACSet.Enabled = False
                    DACEnabled.Checked = False
                ElseIf (DACOptions = &HA0) And (DACSettings.Enabled = True) Then
                    ' With the DAC on, RC2 is shown as an output with its settings group locked
                    ' and its analog bar cleared.
                    DACEnabled.Checked = True
                    RC2Out.Checked = True
                    DACSet.Enabled = True
                    RC2Analog.Value = 0
                    RC2Settings.Enabled = False
                End If
                ' PWMSetFrequency is 12000000 divided by 4 raised to the low two bits of
                ' Timer2Options (a divisor of 1, 4, 16 or 64), then divided by PR2Value + 1. For
                ' example, bits 0 and PR2Value 149 give 12000000 / 150 = 80000 Hz; CULng rounds
                ' the quotient to a whole number.
                PWMSetFrequency = CULng(12000000 / (4 ^ (Timer2Options And 3)) / (PR2Value + 1))
                ' MaxPWMDutyValue counts 48000000-per-second ticks in one period, which is about
                ' four times PR2Value + 1. With the 80000 Hz example it is 48000000 / 80000 = 600.
                MaxPWMDutyValue = CUShort(48000000 / (4 ^ (Timer2Options And 3)) / PWMSetFrequency)
                ' The duty value is built from two parts: PWMDuty times 4 gives the upper bits,
                ' and bits 5:4 of PWMOptions give the lowest two. For example, PWMDuty 75 and
                ' PWMOptions &H20 give 300 + 2 = 302, which is about 50.33% of 600.
                ActualPWMDutyValue = CUShort((PWMDuty * 4) + ((PWMOptions And &H30) >> 4))
                ' Each dead-band count is 4 / 48000000 s, about 83.33 ns, so PWMDeadBand 3 shows
                ' 250.00.
                PWMDeadBandLabel.Text = "Dead Band Delay (ns): " & (1.0 * PWMDeadBand * 4 / 48000000 * 1000000000).ToString("F2")
                ' Resolution shows one duty step as a percentage of the period; in the example
                ' that is 100 / 600, shown as 0.17%.
                PWMDutyResolution.Text = "Duty Resolution: " & MaxPWMDutyValue.ToString & " = " & (100.0 / (MaxPWMDutyValue)).ToString("F2") & "%"
                PWMDutyLabel.Text = "Duty: " & ActualPWMDutyValue.ToString & " = " & (100.0 * ActualPWMDutyValue / MaxPWMDutyValue).ToString("F2") & "%"

                ' FirstSettings is True only until the end of the first pass, so the frequency
                ' control is loaded from the device once and later passes leave its value alone.
                ' If the computed frequency falls outside the control's range, 20000 is used.
                If FirstSettings = True Then
                    If ((PWMSetFrequency >= PWMFrequency.Minimum) And (PWMSetFrequency <= PWMFrequency.Maximum)) Then
                        PWMFrequency.Value = PWMSetFrequency
                    Else
                        PWMFrequency.Value = 20000
                    End If
                End If

                ' Maximum is set before Value. The clamp keeps a duty longer than one period from
                ' going past the new Maximum.
                PWMDutySelect.Maximum = MaxPWMDutyValue
                If ActualPWMDutyValue > MaxPWMDutyValue Then
                    ActualPWMDutyValue = MaxPWMDutyValue
                End If
                PWMDutySelect.Value = ActualPWMDutyValue
                DeadBandSelect.Value = PWMDeadBand
                ' Bits 0 to 3 of PWMSteer tick P1A to P1D; each masked and shifted integer
                ' converts to Boolean, where nonzero means True. The two active-low boxes take bit
                ' 1 and bit 0 of PWMOptions.
                P1A.Checked = (PWMSteer And &H1)
                P1B.Checked = (PWMSteer And &H2) >> 1
                P1C.Checked = (PWMSteer And &H4) >> 2
                P1D.Checked = (PWMSteer And &H8) >> 3
                P1AP1CActiveLow.Checked = (PWMOptions And &H2)
                P1BP1DActiveLow.Checked = PWMOptions And &H1


                '*** PWM SINGLE OUTPUT ***'
                '*************************'
                If (PWMOptions And &HF) = 0 Then
                    ' A zero low nibble in PWMOptions means PWM is off. Every pin group it could
                    ' claim is released, and the steering, polarity and dead-band controls are
                    ' locked.
                    PWMDisabled.Checked = True
                    DACSettings.Enabled = True
                    RC3Settings.Enabled = True
                    RC4Settings.Enabled = True
                    RC5Settings.Enabled = True
                    P1A.Enabled = False
                    P1B.Enabled = False
                    P1C.Enabled = False
                    P1D.Enabled = False
                    P1AP1CActiveLow.Enabled = False
                    P1BP1DActiveLow.Enabled = False
                    DeadBandSelect.Enabled = False
                ElseIf (PWMOptions And &HF) <> 0 Then
                    ' Bits 7:6 of PWMOptions pick the output mode, and 00 is single output. In
                    ' this mode each steered output locks the pin group it drives: P1D the DAC
                    ' group, P1C RC3, P1B RC4 and P1A RC5. The tests use the Checked values just
                    ' set from PWMSteer.
                    If (PWMOptions And &HC0) = 0 Then
                        DeadBandSelect.Enabled = False
                        PWMSingleEnable.Checked = True
                        DACSettings.Enabled = Not P1D.Checked
                        RC3Settings.Enabled = Not P1C.Checked
                        RC4Settings.Enabled = Not P1B.Checked
                        RC5Settings.Enabled = Not P1A.Checked
                        P1A.Enabled = True
                        P1B.Enabled = True
                        P1C.Enabled = True
                        P1D.Enabled = True
                        P1AP1CActiveLow.Enabled = True
                        P1BP1DActiveLow.Enabled = True
                        '*** PWM DUAL FORWARD OUTPUT ***
                        '*******************************'
                    ElseIf (PWMOptions And &HC0) = &H40 Then
                        ' Mode &H40 drives all four outputs, so every steering box is forced on
                        ' and locked, all four pin groups are locked, and dead band becomes
                        ' editable.
                        DeadBandSelect.Enabled = True
                        FullBridgeForward.Checked = True
                        DACSettings.Enabled = False
                        RC3Settings.Enabled = False
                        RC4Settings.Enabled = False
                        RC5Settings.Enabled = False
                        P1A.Checked = True
                        P1B.Checked = True
                        P1C.Checked = True
                        P1D.Checked = True
                        P1A.Enabled = False
                        P1B.Enabled = False
                        P1C.Enabled = False
                        P1D.Enabled = False
                        P1AP1CActiveLow.Enabled = True
                        P1BP1DActiveLow.Enabled = True
                        '*** PWM HALF BRIDGE OUTPUT ***
                        '******************************'
                    ElseIf (PWMOptions And &HC0) = &H80 Then
                        ' Mode &H80 uses only P1A and P1B, so RC4 and RC5 are locked while the DAC
                        ' and RC3 groups stay free.
                        DeadBandSelect.Enabled = True
                        HalfBridge.Checked = True
                        DACSettings.Enabled = True
                        RC3Settings.Enabled = True
                        RC4Settings.Enabled = False
                        RC5Settings.Enabled = False
                        P1A.Checked = True
                        P1B.Checked = True
                        P1C.Checked = False
                        P1D.Checked = False
                        P1A.Enabled = False
                        P1B.Enabled = False
                        P1C.Enabled = False
                        P1D.Enabled = False
                        P1AP1CActiveLow.Enabled = True
                        P1BP1DActiveLow.Enabled = True
                        '*** PWM FULL BRIDGE OUTPUT ***
                        '******************************'
                    ElseIf (PWMOptions And &HC0) = &HC0 Then
                        ' Mode &HC0 sets the controls exactly as mode &H40 does; only the radio
                        ' button that gets ticked differs.
                        DeadBandSelect.Enabled = True
                        FullBridgeReverse.Checked = True
                        DACSettings.Enabled = False
                        RC3Settings.Enabled = False
                        RC4Settings.Enabled = False
                        RC5Settings.Enabled = False
                        P1A.Checked = True
                        P1B.Checked = True
                        P1C.Checked = True
                        P1D.Checked = True
                        P1A.Enabled = False
                        P1B.Enabled = False
                        P1C.Enabled = False
                        P1D.Enabled = False
                        P1AP1CActiveLow.Enabled = True
                        P1BP1DActiveLow.Enabled = True
                    End If
                    ' Whenever P1D is ticked, RC2 is forced to a digital output showing 0 and the
                    ' DAC is shown as disabled, overriding the DAC branch above. Half-bridge mode
                    ' has just unticked P1D, so this never applies there.
                    If P1D.Checked = True Then
                        RC2Out.Checked = True
                        RC2Digital.Text = 0
                        RC2Analog.Value = 0
                        RC2Settings.Enabled = False
                        DACSet.Enabled = False
                        DACDisabled.Checked = True
                    End If
                End If

            End If
            ' Runs after every UI-thread pass, including one skipped by the guard. It also clears
            ' FirstSettings, so the PWM frequency block above runs only once.
            FormOutRunning = False
            FirstSettings = False
        End If
    End Sub
    Private Sub FormUpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FormUpdateTimer.Tick
        ' Nothing is repainted until FirstCommunication is False. On each tick, FormInputUpdate
        ' runs before FormOutputUpdate.
        If FirstCommunication = False Then
            FormInputUpdate()
            FormOutputUpdate()
        End If
    End Sub
    ''' <summary>
    ''' One handler serves all four USB mode radio buttons. CheckedChanged fires both for the button
    ''' being unticked and for the one being ticked, so USBWriteModeSelectionUpdate can run twice
    ''' per change.
    ''' </summary>
    Private Sub USBCommunicationButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles USBContinousCommunicationButton.CheckedChanged, USBCommunicationDisableButton.CheckedChanged, USBManualCommunicationButton.CheckedChanged, USBTimedCommunicationButton.CheckedChanged
        USBWriteModeSelectionUpdate()
    End Sub
    Private Sub DataUpdateButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataUpdateButton.Click
        ' Only raises the flag; the write happens wherever EnableUSBWrite is checked.
        EnableUSBWrite = True
    End Sub
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        ' The Decimal Value is converted to whole milliseconds, with rounding, when it is assigned
        ' to Interval.
        USBUpdateTimer.Interval = NumericUpDown1.Value
    End Sub
    Private Sub RB4Digital_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB4Digital.Click
        ' FormInputUpdate runs before the toggle, so the TRIState and DigitalState tested below
        ' are the values as they stand after that call. Only an output (TRIState 0) is toggled,
        ' but clicking an input's button still raises the write flag in manual mode.
        FormInputUpdate()
        If TRIState(8) = 0 Then
            If DigitalState(8) = 0 Then
                DigitalState(8) = 1
            Else
                DigitalState(8) = 0
            End If
        End If
        If USBManualCommunicationButton.Checked = True Then
            EnableUSBWrite = True
        End If
    End Sub
    ''' <summary>
    ''' Shared by RB4's pull-up, analog, input and output controls. Choosing output resets
    ''' DigitalState(8) to 0 so the pin starts low. In manual mode, FormInputUpdate runs before the
    ''' write flag is raised; in other modes only the reset happens here.
    ''' </summary>
    Private Sub RB4SettingChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB4WPU.Click, RB4An.Click, RB4In.Click, RB4Out.Click
        If RB4Out.Checked = True Then
            DigitalState(8) = 0
        End If
        If USBManualCommunicationButton.Checked = True Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub

    ''' <summary>
    ''' The same toggle as RB4Digital_Click, applied to RB5 at index 9.
    ''' </summary>
    Private Sub RB5Digital_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB5Digital.Click
        FormInputUpdate()
        If TRIState(9) = 0 Then
            If DigitalState(9) = 0 Then
                DigitalState(9) = 1
            Else
                DigitalState(9) = 0
            End If
        End If
        If USBManualCommunicationButton.Checked = True Then
            EnableUSBWrite = True
        End If
    End Sub
    ''' <summary>
    ''' The same handling as RB4SettingChange, for RB5 at index 9.
    ''' </summary>
    Private Sub RB5SettingChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB5WPU.Click, RB5An.Click, RB5In.Click, RB5Out.Click
        If RB5Out.Checked = True Then
            DigitalState(9) = 0
        End If
        If USBManualCommunicationButton.Checked = True Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub

    ''' <summary>
    ''' The same toggle as RB4Digital_Click, applied to RB6 at index 10.
    ''' </summary>
    Private Sub RB6Digital_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB6Digital.Click
        FormInputUpdate()
        If TRIState(10) = 0 Then
            If DigitalState(10) = 0 Then
                DigitalState(10) = 1
            Else
                DigitalState(10) = 0
            End If
        End If
        If USBManualCommunicationButton.Checked = True Then
            EnableUSBWrite = True
        End If
    End Sub
    ''' <summary>
    ''' RB6 has no analog control, so only its pull-up, input and output clicks are handled;
    ''' choosing output resets DigitalState(10) to 0.
    ''' </summary>
    Private Sub RB6SettingChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB6WPU.Click, RB6In.Click, RB6Out.Click
        If RB6Out.Checked = True Then
            DigitalState(10) = 0
        End If
        If USBManualCommunicationButton.Checked = True Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub

End Class
