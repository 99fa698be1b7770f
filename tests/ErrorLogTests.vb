''' <summary>
''' Checks that WriteToErrorLog appends entries, in call order, to the file named by the shared
''' gsErrorLogFile, and that it returns False when the target folder is absent. Each test sets that
''' shared path itself first.
''' </summary>
Public Class ErrorLogTests

    <Fact>
    Public Sub WritesEntriesInOrder()
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sFolder)
        gsErrorLogFile = Path.Combine(sFolder, "log.txt")
        Assert.True(WriteToErrorLog("modA", "First", "one"))
        Assert.True(WriteToErrorLog("modB", "Second", "two", 42))
        Dim sLog As String = File.ReadAllText(gsErrorLogFile)
        ' The first call passes no line number, so the test expects 0 in that slot.
        Dim sEntry As String = "Module Name: {0}" & vbCrLf & "Routine: {1}" & vbCrLf & "Line Number: {2}" & vbCrLf & "Message: {3}" & vbCrLf & New String("-"c, 46) & vbCrLf & vbCrLf & vbCrLf
        ' Only the first entry's Date/Time format is checked exactly; the second's stamp is just
        ' any text up to the line break.
        Assert.Matches("^Date/Time: \d{4}-\d\d-\d\d \d\d:\d\d:\d\d\r\n" & String.Format(sEntry, "modA", "First", 0, "one") & "Date/Time: [^\r]+\r\n" & String.Format(sEntry, "modB", "Second", 42, "two") & "$", sLog)
    End Sub

    <Fact>
    Public Sub MissingFolderReturnsFalse()
        ' The random folder is never created, so the write cannot succeed.
        gsErrorLogFile = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "log.txt")
        Assert.False(WriteToErrorLog("modA", "First", "one"))
    End Sub

End Class
