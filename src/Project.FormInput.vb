' Turns the pin, DAC and PWM controls on the form into the register-style values held in shared
' fields such as TRIState, WPUSetting, DigitalState, DACOptions, PR2Value, Timer2Options,
' PWMOptions, PWMSteer and PWMDuty. Port pins are read first, then the DAC and PWM sections run
' and may override some of those pin settings, so the section order decides which setting wins.
' The FormInRunning flag stops a nested run while an update is in progress.
Partial Public Class Project
    Inherits System.Windows.Forms.Form

#Region "Form Input Update"
    Sub FormInputUpdate()
        If FormInRunning = False Then
            FormInRunning = True

            'POrt B
            WPUSetting(4) = &H0
            If RB4Out.Checked = True Then
                TRIState(8) = &H0
            ElseIf RB4In.Checked = True Then
                TRIState(8) = &H1
                If RB4WPU.Checked = True Then WPUSetting(4) = &H1
            ElseIf RB4An.Checked = True Then
                TRIState(8) = &H2
            End If

            WPUSetting(5) = &H0
            If RB5Out.Checked = True Then
                TRIState(9) = &H0
            ElseIf RB5In.Checked = True Then
                TRIState(9) = &H1
                If RB5WPU.Checked = True Then WPUSetting(5) = &H1
            ElseIf RB5An.Checked = True Then
                TRIState(9) = &H2
            End If

            WPUSetting(6) = &H0
            If RB6Out.Checked = True Then
                TRIState(10) = &H0
            ElseIf RB6In.Checked = True Then
                TRIState(10) = &H1
                ' RB6 and RB7 have no analog choice, so only 0 or 1 can be written for them.
                If RB6WPU.Checked = True Then WPUSetting(6) = &H1
            End If

            WPUSetting(7) = &H0
            If RB7Out.Checked = True Then
                TRIState(11) = &H0
            ElseIf RB7In.Checked = True Then
                TRIState(11) = &H1
                If RB7WPU.Checked = True Then WPUSetting(7) = &H1
            End If

            'PORT C
            'RC0
            If RC0Out.Checked = True Then
                ' Port C pins RC0-RC7 use TRIState slots 0-7. If no radio button in a group is
                ' checked, the slot keeps its previous value.
                TRIState(0) = &H0
            ElseIf RC0In.Checked = True Then
                TRIState(0) = &H1
            ElseIf RC0An.Checked = True Then
                TRIState(0) = &H2
            End If

            'RC1
            If RC1Out.Checked = True Then
                TRIState(1) = &H0
            ElseIf RC1In.Checked = True Then
                TRIState(1) = &H1
            ElseIf RC1An.Checked = True Then
                TRIState(1) = &H2
            End If

            'RC2
            If RC2Out.Checked = True Then
                TRIState(2) = &H0
            ElseIf RC2In.Checked = True Then
                TRIState(2) = &H1
            ElseIf RC2An.Checked = True Then
                TRIState(2) = &H2
            End If

            'RC3
            If RC3Out.Checked = True Then
                TRIState(3) = &H0
            ElseIf RC3In.Checked = True Then
                TRIState(3) = &H1
            ElseIf RC3An.Checked = True Then
                TRIState(3) = &H2
            End If

            'RC4
            If RC4Out.Checked = True Then
                ' RC4 and RC5 offer no analog mode here.
                TRIState(4) = &H0
            ElseIf RC4In.Checked = True Then
                TRIState(4) = &H1
            End If

            'RC5
            If RC5Out.Checked = True Then
                TRIState(5) = &H0
            ElseIf RC5In.Checked = True Then
                TRIState(5) = &H1
            End If

            'RC6
            If RC6Out.Checked = True Then
                TRIState(6) = &H0
            ElseIf RC6In.Checked = True Then
                TRIState(6) = &H1
            ElseIf RC6An.Checked = True Then
                TRIState(6) = &H2
            End If

            'RC7
            If RC7Out.Checked = True Then
                TRIState(7) = &H0
            ElseIf RC7In.Checked = True Then
                TRIState(7) = &H1
            ElseIf RC7An.Checked = True Then
                TRIState(7) = &H2
            End If

            'DAC
            If DACDisabled.Checked = True Then
                ' This runs after the port section, so an enabled DAC forces RC2 (slot 2) to
                ' output whatever its radio button says.
                DACOptions = &H0
            Else
                DigitalState(2) = &H0 'Digital state is off - although this is not important when DAC is on
                TRIState(2) = &H0 'DAC required output mode
                DACOutput = DACSet.Value
                DACOptions = &HA0 'Enable the DAC and output on CV0
            End If

            'PWM
            If PWMDisabled.Checked = False Or PWMDisabled.Checked = True Then
                Dim LogValue As Short
                Dim PWMFrequencyValue As UInt64
                Dim MaxPWMFrequency As UInt64
                Dim FrequencyRequired As UInt64
                Dim MaxPWMDuty As UInt16 = 1024 'Stays out of range when no prescaler fits
                Dim MaxPWMPR As Byte
                Dim MaxPreScaler As Byte

                ' Worked example at 25000 Hz. Prescaler 16 gives a duty span of 120, PR 29 and
                ' 25000 Hz. Prescaler 4 gives a span of 480, PR 119 and 25000 Hz. Prescaler 1
                ' gives 1920, which is too large.
                MaxPWMFrequency = 48000000
                PWMPRMax = 65535
                FrequencyRequired = PWMFrequency.Value

                ' The loop counts down, so the last prescaler that fits below 1024 is the smallest
                ' one, and it gives the widest duty range. In the 25000 Hz case the result is
                ' prescaler index 1, PR2Value 119 and MaxPWMDutyValue 480.
                For LogValue = 2 To 0 Step -1
                    PWMTimerPrescaler(LogValue) = 4 ^ LogValue
                    PWMMaxDuty(LogValue) = 1.0 * MaxPWMFrequency / PWMTimerPrescaler(LogValue) / FrequencyRequired
                    PWMPRValue(LogValue) = Math.Round((PWMMaxDuty(LogValue) / 4) - 1)
                    PWMResolution(LogValue) = Math.Round(Math.Log(PWMMaxDuty(LogValue)) / Math.Log(2) + 0.5)
                    ActualPWMFrequency(LogValue) = CULng((MaxPWMFrequency / 4 / PWMTimerPrescaler(LogValue)) / (PWMPRValue(LogValue) + 1))

                    If PWMMaxDuty(LogValue) < 1024 And PWMMaxDuty(LogValue) >= 0 Then
                        MaxPWMPR = PWMPRValue(LogValue)
                        MaxPreScaler = LogValue
                        MaxPWMDuty = PWMMaxDuty(LogValue)
                        PWMFrequencyValue = ActualPWMFrequency(LogValue)
                    End If
                Next LogValue


                ' If no prescaler fitted, MaxPWMDuty stays at 1024, and PR2, the timer and the
                ' dead band keep their old values.
                If MaxPWMDuty <= 1023 And MaxPWMDuty >= 0 Then
                    PR2Value = MaxPWMPR
                    ' Bit 2 switches timer 2 on, and the low bits hold the prescaler index. In the
                    ' example, index 1 plus 4 gives 5.
                    Timer2Options = MaxPreScaler + 4
                    MaxPWMDutyValue = MaxPWMDuty
                    PWMDeadBand = DeadBandSelect.Value
                End If

            End If

            ActualPWMDutyValue = PWMDutySelect.Value
            ' The low nibble is fixed at &HC, and the two low bits of the 10-bit duty go into bits
            ' 4-5. Bits 1 and 0 mark the polarity pairs as active-low. For example, a duty of 1023
            ' gives &H3C.
            PWMOptions = &HC + ((PWMDutySelect.Value And &H3) << 4)
            If P1AP1CActiveLow.Checked = True Then PWMOptions = PWMOptions + &H2
            If P1BP1DActiveLow.Checked = True Then PWMOptions = PWMOptions + &H1


            If PWMDisabled.Checked = True Then
                ' The prescaler bits are kept and only the enable bit is cleared.
                Timer2Options = Timer2Options And &HFB 'Turn off timer 2 (bit 2 = 0)
                PWMOptions = 0
            Else
                If PWMSingleEnable.Checked = True Then
                    Dim SteerSetting As Byte
                    ' Bit 4 is always set. Bits 0-3 select P1A-P1D, and each chosen output forces
                    ' its port C pin to digital output.
                    SteerSetting = &H10
                    PWMOptions = PWMOptions + 0
                    If P1A.Checked = True Then
                        SteerSetting = SteerSetting + 1
                        TRIState(5) = &H0
                        DigitalState(5) = &H0
                    End If
                    If P1B.Checked = True Then
                        SteerSetting = SteerSetting + 2
                        TRIState(4) = &H0
                        DigitalState(4) = &H0
                    End If
                    If P1C.Checked = True Then
                        SteerSetting = SteerSetting + 4
                        TRIState(3) = &H0
                        DigitalState(3) = &H0
                    End If
                    If P1D.Checked = True Then
                        SteerSetting = SteerSetting + 8
                        TRIState(2) = &H0
                        DigitalState(2) = &H0
                        DigitalState(2) = &H0
                        TRIState(2) = &H0
                    End If
                    PWMSteer = SteerSetting
                ElseIf HalfBridge.Checked = True Then
                    ' Bits 7-6 choose the bridge mode: &H80 is half bridge, &H40 is full forward
                    ' and &HC0 is full reverse. &H13 is bit 4 plus the P1A and P1B bits, on RC5
                    ' and RC4.
                    PWMOptions = PWMOptions + &H80
                    PWMSteer = &H13
                    TRIState(4) = &H0
                    TRIState(5) = &H0
                    DigitalState(4) = &H0
                    DigitalState(5) = &H0
                ElseIf FullBridgeForward.Checked = True Or FullBridgeReverse.Checked = True Then
                    ' Both full-bridge directions drive all four outputs.
                    PWMOptions = PWMOptions + If(FullBridgeForward.Checked, &H40, &HC0)
                    ' &H1F enables all four steering outputs, so RC2-RC5 all become digital
                    ' outputs.
                    PWMSteer = &H1F
                    TRIState(2) = &H0
                    TRIState(3) = &H0
                    TRIState(4) = &H0
                    TRIState(5) = &H0
                    DigitalState(2) = &H0
                    DigitalState(3) = &H0
                    DigitalState(4) = &H0
                    DigitalState(5) = &H0
                End If
            End If
            ' The upper eight of the 10 duty bits go here, and the lower two are already in
            ' PWMOptions. For example, 1023 gives 255.
            PWMDuty = PWMDutySelect.Value >> 2

        End If
        ' The flag is cleared after every call, including one that skipped the body.
        FormInRunning = False
    End Sub

#End Region


End Class
