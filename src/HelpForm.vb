''' <summary>
''' Short help on the parts of the main window.
''' </summary>
Public Class HelpForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Multiline is needed for each string in Lines to start on its own line. Docking to Fill makes
    ''' the read-only box cover the client area and follow the window's size, and the vertical
    ''' scroll bar reaches any text below the bottom edge.
    ''' </summary>
    Friend WithEvents HelpText As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}

    ''' <summary>
    ''' The help text is set only here, once per form. It must be edited by hand whenever the main
    ''' window's controls or modes change.
    ''' </summary>
    Public Sub New()
        Text = "USB Logic Tool Help"
        ClientSize = New Size(480, 360)
        Controls.Add(HelpText)
        ' Each array element becomes one line, and the empty strings leave blank lines between
        ' topics. A multiline TextBox wraps by default, so a long entry wraps at the box's width
        ' instead of running off the side.
        HelpText.Lines = New String() {
            "Device Information shows whether the board is connected, its report lengths, firmware version, strings, microcontroller, Vdd and ADC resolution.",
            "",
            "USB Communication Method: Disabled sends nothing. Manual sends the window's settings and reads the board each time Send Data\Update is pressed or a setting is clicked. Interval does this every USB Poll Time milliseconds. Continuous does it all the time.",
            "",
            "Pins RB4-RB7 and RC0-RC7: choose Digital Output, Digital Input or Analog Input. The button of an output pin switches it between 0 and 1; an input pin shows the level the board reads. Internal Weak Pull-Up turns on the pull-up of an RB input. An analog pin shows its voltage in mV and a bar.",
            "",
            "Analog Output (RC2): Enabled drives RC2 with one of 32 levels between 0 V and Vdd, set with the slider.",
            "",
            "PWM: set the frequency and the duty. Single drives the checked outputs P1A (RC5), P1B (RC4), P1C (RC3) and P1D (RC2); Half-Bridge drives P1A and P1B and Full-Bridge all four, forward or reverse, with the dead band delay between them. Active Low inverts P1A/P1C or P1B/P1D. Those pins are outputs while the PWM uses them.",
            "",
            "Save Settings stores the pin, DAC and PWM settings in the board's EEPROM; Restore Settings loads them back into the board and the window.",
            "",
            "Enter Bootloader restarts the board into its bootloader, which leaves the board disconnected."}
    End Sub

End Class
