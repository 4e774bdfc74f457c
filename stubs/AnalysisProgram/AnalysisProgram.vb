' Stand-in for the six analysis programs and the update program (wiseupdt.exe) that the launcher
' starts. They are other programs, not this project's. The build lays this one beside the launcher
' under their seven names; it prints the name it was started under and its command line, then exits.
Module AnalysisProgram

    Sub Main()

        Console.WriteLine(IO.Path.GetFileName(Environment.GetCommandLineArgs()(0)) & " " & Command())

    End Sub

End Module
