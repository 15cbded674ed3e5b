' Handles clicks on the form's pin, PWM and option controls by updating shared state arrays and
' request flags. Each pin's Digital button flips its entry in DigitalState between 0 and 1, but
' only while that pin's TRIState entry is 0. Its mode buttons reset DigitalState to 0 when Out is
' chosen. RC0 to RC7 use indexes 0 to 7, while RB7 uses index 11. When
' USBManualCommunicationButton is checked, handlers call FormInputUpdate and then set
' EnableUSBWrite to True; the handlers here never clear that flag or the other request flags they
' raise.
Partial Public Class Project
    Inherits System.Windows.Forms.Form

#Region "State change events"
#Region "RB7"
    ''' <summary>
    ''' One click toggles the stored output level of RB7. FormInputUpdate runs first and
    ''' unconditionally, before the TRIState test, whereas the mode handlers call it only in manual
    ''' mode.
    ''' </summary>
    Private Sub RB7Digital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB7Digital.Click
        FormInputUpdate()

        ' Only a pin whose TRIState entry is 0 is toggled; any other value leaves DigitalState(11)
        ' as it was. For example, with TRIState(11) = 0 and DigitalState(11) = 0, a click sets it
        ' to 1 and the next click sets it back to 0.
        If (TRIState(11) = 0) Then
            If (DigitalState(11) = 0) Then
                DigitalState(11) = 1
            Else
                DigitalState(11) = 0
            End If
        End If

        ' Outside manual communication the toggle is only stored, and EnableUSBWrite is left
        ' unchanged.
        If (USBManualCommunicationButton.Checked = True) Then
            EnableUSBWrite = True
        End If
    End Sub

    ''' <summary>
    ''' The In, Out and WPU buttons of RB7 share this handler, so it runs on a click of any of the
    ''' three, even when the mode does not actually change.
    ''' </summary>
    Private Sub RB7SettingChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB7In.Click, RB7Out.Click, RB7WPU.Click
        ' Choosing Out always starts the pin low at 0; choosing In or WPU keeps the previous
        ' DigitalState(11) value.
        If (RB7Out.Checked = True) Then
            DigitalState(11) = 0
        End If

        ' Unlike the Digital click, this handler skips FormInputUpdate entirely unless manual
        ' communication is on.
        If (USBManualCommunicationButton.Checked = True) Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub
#End Region
#Region "RC0"
    ''' <summary>
    ''' This is the same toggle as RB7 but on index 0. The pattern repeats for RC1 to RC7 with
    ''' indexes 1 to 7, so an edit to one handler has to be repeated in each copy to keep them
    ''' consistent.
    ''' </summary>
    Private Sub RC0Digital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC0Digital.Click
        FormInputUpdate()
        If (TRIState(0) = 0) Then
            If (DigitalState(0) = 0) Then
                DigitalState(0) = 1
            Else
                DigitalState(0) = 0
            End If
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            EnableUSBWrite = True
        End If
    End Sub

    ''' <summary>
    ''' Handles RC0's Out, In and An buttons. The analog choice behaves like In here and keeps
    ''' DigitalState(0).
    ''' </summary>
    Private Sub RC0SettingChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC0Out.Click, RC0In.Click, RC0An.Click
        If (RC0Out.Checked = True) Then
            DigitalState(0) = 0
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub
#End Region
#Region "RC1"
    Private Sub RC1Digital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC1Digital.Click
        FormInputUpdate()
        If (TRIState(1) = 0) Then
            If (DigitalState(1) = 0) Then
                DigitalState(1) = 1
            Else
                DigitalState(1) = 0
            End If
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            EnableUSBWrite = True
        End If
    End Sub
    Private Sub RC1SettingChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC1Out.Click, RC1In.Click, RC1An.Click
        If (RC1Out.Checked = True) Then
            DigitalState(1) = 0
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub
#End Region
#Region "RC2"
    Private Sub RC2Digital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC2Digital.Click
        FormInputUpdate()
        If (TRIState(2) = 0) Then
            If (DigitalState(2) = 0) Then
                DigitalState(2) = 1
            Else
                DigitalState(2) = 0
            End If
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            EnableUSBWrite = True
        End If
    End Sub
    Private Sub RC2SettingChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC2Out.Click, RC2In.Click, RC2An.Click
        If (RC2Out.Checked = True) Then
            DigitalState(2) = 0
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            FormInputUpdate()

            EnableUSBWrite = True
        End If
    End Sub
#End Region
#Region "RC3"
    Private Sub RC3Digital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC3Digital.Click
        FormInputUpdate()
        If (TRIState(3) = 0) Then
            If (DigitalState(3) = 0) Then
                DigitalState(3) = 1
            Else
                DigitalState(3) = 0
            End If
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            EnableUSBWrite = True
        End If
    End Sub
    Private Sub RC3SettingChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC3Out.Click, RC3In.Click, RC3An.Click
        If (RC3Out.Checked = True) Then
            DigitalState(3) = 0
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub
#End Region
#Region "RC4"
    Private Sub RC4Digital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC4Digital.Click
        FormInputUpdate()
        If (TRIState(4) = 0) Then
            If (DigitalState(4) = 0) Then
                DigitalState(4) = 1
            Else
                DigitalState(4) = 0
            End If
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            EnableUSBWrite = True
        End If
    End Sub
    ''' <summary>
    ''' RC4 has only its Out and In buttons wired, so no analog mode click reaches this handler; RC5
    ''' below is wired the same way.
    ''' </summary>
    Private Sub RC4SettingChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC4Out.Click, RC4In.Click
        If (RC4Out.Checked = True) Then
            DigitalState(4) = 0
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            FormInputUpdate()

            EnableUSBWrite = True
        End If
    End Sub
#End Region
#Region "RC5"
    Private Sub RC5Digital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC5Digital.Click
        FormInputUpdate()
        If (TRIState(5) = 0) Then
            If (DigitalState(5) = 0) Then
                DigitalState(5) = 1
            Else
                DigitalState(5) = 0
            End If
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            EnableUSBWrite = True
        End If
    End Sub
    Private Sub RC5SettingChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC5Out.Click, RC5In.Click
        If (RC5Out.Checked = True) Then
            DigitalState(5) = 0
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub
#End Region
#Region "RC6"
    Private Sub RC6Digital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC6Digital.Click
        FormInputUpdate()
        If (TRIState(6) = 0) Then
            If (DigitalState(6) = 0) Then
                DigitalState(6) = 1
            Else
                DigitalState(6) = 0
            End If
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            EnableUSBWrite = True
        End If
    End Sub
    Private Sub RC6SettingChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC6Out.Click, RC6In.Click, RC6An.Click
        If (RC6Out.Checked = True) Then
            DigitalState(6) = 0
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub
#End Region
#Region "RC7"
    Private Sub RC7Digital_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC7Digital.Click
        FormInputUpdate()
        If (TRIState(7) = 0) Then
            If (DigitalState(7) = 0) Then
                DigitalState(7) = 1
            Else
                DigitalState(7) = 0
            End If
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            EnableUSBWrite = True
        End If
    End Sub
    Private Sub RC7SettingChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RC7Out.Click, RC7In.Click, RC7An.Click
        If (RC7Out.Checked = True) Then
            DigitalState(7) = 0
        End If

        If (USBManualCommunicationButton.Checked = True) Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub
#End Region
#End Region
#Region "OptionButtonClicks"
    ''' <summary>
    ''' Show is modeless, so the main form stays usable while the about box is open.
    ''' </summary>
    Private Sub AboutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutButton.Click
        AboutBox.Show()
    End Sub
    Private Sub HelpInfoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpInfoButton.Click
        HelpForm.Show()
    End Sub
    ''' <summary>
    ''' The bootloader, restore and save buttons each raise their own request flag, which stays True
    ''' after the click. In manual mode they also push the form state by setting EnableUSBWrite.
    ''' </summary>
    Private Sub BootloaderButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BootloaderButton.Click
        EnterBootloader = True
        If USBManualCommunicationButton.Checked = True Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub
    ''' <summary>
    ''' LoadSettings is set even when manual communication is off, so the request is recorded
    ''' regardless of mode.
    ''' </summary>
    Private Sub RestoreSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreSettings.Click
        LoadSettings = True

        If USBManualCommunicationButton.Checked = True Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub

    ''' <summary>
    ''' Repeated clicks set the same Boolean to True again rather than queuing several saves.
    ''' </summary>
    Private Sub SaveSettingsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSettingsButton.Click
        SaveSettings = True
        If USBManualCommunicationButton.Checked = True Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub
#End Region
    ''' <summary>
    ''' One handler serves every PWM control. CheckedChanged fires on both the control losing a
    ''' check and the one gaining it, so one switch between radio buttons runs this twice. A change
    ''' that FormOutputUpdate makes while it fills the form from the board is not read back.
    ''' </summary>
    Private Sub PWMSingleEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PWMDisabled.CheckedChanged, HalfBridge.CheckedChanged, FullBridgeReverse.CheckedChanged, P1D.CheckedChanged, FullBridgeForward.CheckedChanged, P1C.CheckedChanged, PWMSingleEnable.CheckedChanged, P1B.CheckedChanged, P1A.CheckedChanged, P1BP1DActiveLow.CheckedChanged, P1AP1CActiveLow.CheckedChanged
        ' Switching between radio buttons calls this twice, so FormInputUpdate also runs twice.
        ' The second call sees the final checked state, and EnableUSBWrite is simply set to True
        ' again.
        If USBManualCommunicationButton.Checked = True And FormOutRunning = False Then
            FormInputUpdate()
            EnableUSBWrite = True
        End If
    End Sub

    Private Sub WebLink_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles WebLink.MouseClick
        System.Diagnostics.Process.Start("http://project-site.example/")

        ' Process.Start with a web address opens it in the system's default handler. The link is
        ' then turned purple to mark it as visited, and nothing in this handler resets the color.
        WebLink.ForeColor = Color.Purple
    End Sub

    Private Sub WebLink_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebLink.TextChanged

    End Sub
    Public Delegate Sub FormOutputUpdateDelegate()

End Class
