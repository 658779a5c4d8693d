''' <summary>
''' Program entry point. The first real argument is args(1), because GetCommandLineArgs puts the exe
''' path at index 0. If that argument is "--swap-only", the rest go to SwapMode.Run, and any
''' exception is logged, shown, and ends the process with code 2. Otherwise the FRM_MAIN window
''' opens.
''' </summary>
Module Module_Main

    <STAThread>
    Sub Main()
        Dim args As String() = Environment.GetCommandLineArgs()

        If args.Length > 1 AndAlso args(1).Equals("--swap-only", StringComparison.OrdinalIgnoreCase) Then
            Try
                SwapMode.Run(args.Skip(2).ToArray())
            Catch ex As Exception
                SwapMode.LogError(ex)
                SwapMode.ShowFailure(ex)
                Environment.Exit(2)
            End Try
            Return
        End If

        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        Application.Run(New FRM_MAIN)
    End Sub

End Module
