Namespace My

    Partial Friend Class MyApplication

        ' Under Mono's TextRenderer mode an AutoSize label with a border draws no text (the counters).
        Protected Shared Shadows ReadOnly Property UseCompatibleTextRendering As Boolean = True

        ''' <summary>
        ''' Switches /automated, /verbose and /mock (any case) set the flags of the same names.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Dim args As String() = CommandLineArgs.Select(Function(a) a.ToLowerInvariant()).ToArray()
            GlobalsFunctions.SetCommandLine(args.Contains("/automated"), args.Contains("/verbose"), args.Contains("/mock"))
            Me.MainForm = New frmMain
        End Sub

    End Class
End Namespace
