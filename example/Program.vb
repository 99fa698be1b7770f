Module Program

    ' Writes one entry: module, routine, message and an optional line number.
    Sub Main(args As String())
        Dim bWritten As Boolean
        If args.Length > 3 Then
            bWritten = WriteToErrorLog(args(0), args(1), args(2), CLng(args(3)))
        Else
            bWritten = WriteToErrorLog(args(0), args(1), args(2))
        End If
        Console.WriteLine(bWritten)
        Console.WriteLine(gsErrorLogFile)
    End Sub

End Module
