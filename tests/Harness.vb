''' <summary>
''' A board file of the test's own, and the program's window opened on it as Startup opens it, with
''' its controls found by name and the message loop pumped while the test waits for the board.
''' </summary>
Public NotInheritable Class Harness
    Implements IDisposable

    Public ReadOnly BoardFile As String
    Public Window As Project

    ''' <summary>
    ''' Names a new board file for the stand-in; the board is plugged in when Lines are given.
    ''' </summary>
    Public Sub New(ParamArray Lines() As String)
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "usblogictool-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        BoardFile = Path.Combine(Folder, "board")
        Environment.SetEnvironmentVariable("BOARD", BoardFile)
        If Lines.Length > 0 Then Plug(Lines)
    End Sub

    Public Sub Plug(ParamArray Lines() As String)
        File.WriteAllLines(BoardFile, Lines)
    End Sub

    ''' <summary>
    ''' Shows a new window and waits until it has read the board, when one is plugged in.
    ''' </summary>
    Public Function Open() As Project
        Window = New Project()
        Window.Show()
        If File.Exists(BoardFile) Then WaitFor(Function() Label("Microcontroller").EndsWith("PIC18F14K50"), "the first exchange")
        Return Window
    End Function

    Public Function Find(Of T As Control)(Name As String) As T
        Return CType(Window.Controls.Find(Name, True)(0), T)
    End Function

    Public Function Label(Name As String) As String
        Return Find(Of Control)(Name).Text
    End Function

    ''' <summary>
    ''' Clicks a button or radio button, or turns a check box over, as the mouse does, once the
    ''' window has enabled it.
    ''' </summary>
    Public Sub Click(Name As String)
        Dim Target As Control = Find(Of Control)(Name)
        WaitFor(Function() Target.Enabled, Name & " enabled")
        If TypeOf Target Is CheckBox Then
            CType(Target, CheckBox).Checked = Not CType(Target, CheckBox).Checked
        Else
            CObj(Target).PerformClick()
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The value of one register in $BOARD.state, or -1 while it cannot be read.
    ''' </summary>
    Public Function State(Register As String) As Integer
        Try
            For Each Line As String In File.ReadAllLines(BoardFile & ".state")
                If Line.StartsWith(Register & "=") Then Return Integer.Parse(Line.Substring(Register.Length + 1))
            Next
        Catch ex As IOException
        End Try
        Return -1
    End Function

    Public Sub WaitFor(Condition As Func(Of Boolean), What As String)
        Dim Deadline As DateTime = DateTime.Now.AddSeconds(10)
        Do Until Condition()
            If DateTime.Now > Deadline Then Assert.True(False, "Timed out waiting for " & What & If(File.Exists(BoardFile & ".state"), "; board: " & File.ReadAllText(BoardFile & ".state").Replace(vbLf, " "), ""))
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Pumps the message loop for a while, for a test that checks that nothing happens.
    ''' </summary>
    Public Sub Idle(Milliseconds As Integer)
        Dim Deadline As DateTime = DateTime.Now.AddMilliseconds(Milliseconds)
        Do While DateTime.Now < Deadline
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Stops the exchanges, so the window's worker thread only sleeps, and closes the window.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Window IsNot Nothing AndAlso Not Window.IsDisposed Then
            Find(Of RadioButton)("USBCommunicationDisableButton").Checked = True
            Window.Close()
            Application.DoEvents()
        End If
        Directory.Delete(Path.GetDirectoryName(BoardFile), True)
    End Sub

End Class
