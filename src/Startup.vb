''' <summary>
''' Starts the program either as the Windows Forms GUI or, when command-line arguments are given, as
''' a console run that parses options and can pause before exiting.
''' </summary>
Module Startup
    Declare Auto Function AllocConsole Lib "kernel32.dll" _
        () As Boolean

    Sub Main()
        Dim Arguments() As String = Environment.GetCommandLineArgs
        ' Element 0 of GetCommandLineArgs is the program itself, so a length above 1 means at
        ' least one real argument was given.
        If Arguments.Length > 1 Then
            AllocConsole()
            ConsoleMain(Arguments)
        Else
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)
            Application.Run(New Project())
        End If
    End Sub

    Sub ConsoleMain(ByVal Arguments() As String)
        Dim bPause As Boolean = False

        Dim ArgumentSub() As String
        For ArgumentLoop As Integer = 1 To Arguments.Length - 1
            ArgumentSub = Arguments(ArgumentLoop).Split("="c)
            Select Case ArgumentSub(0)
                Case "-pause"
                    bPause = True
                Case Else

            End Select
        Next

        If bPause = True Then
            Console.WriteLine()
            Console.Write("Press ENTER to continue")
            Console.ReadLine()
        End If

    End Sub

End Module
