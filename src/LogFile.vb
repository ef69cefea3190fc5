Namespace Ecritureslog

    ''' <summary>
    ''' The command line's log: one dated line per message in the -logfilename file.
    ''' </summary>
    Public Class LogFile

        Public Shared Sub Log(ByVal message As String)
            IO.File.AppendAllText(myConsoleLogFilename, Format(Now, "yyyy-MM-dd HH:mm:ss") & "," & message & vbCrLf)
        End Sub

    End Class

End Namespace
