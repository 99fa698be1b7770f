Option Explicit On

Public Module modErrorHandling

    Public gsErrorLogFile As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName & "_ErrorLog.txt"

    ''' <summary>
    ''' Returns True only once the entry is written; any failure, such as a folder that can't be
    ''' written to, returns False instead of throwing.
    ''' </summary>
    Public Function WriteToErrorLog(sModuleName As String, sRoutine As String, sText As String, Optional ERL As Long = 0) As Boolean
        WriteToErrorLog = False
        Dim oStream As System.IO.StreamWriter = Nothing
        Try


            Dim CurrMsg As String = ""
            Dim fi As System.IO.FileInfo

            ' Uses local time.
            CurrMsg = CurrMsg & "Date/Time: " & Format(Now(), "yyyy-MM-dd HH:mm:ss") & vbCrLf
            CurrMsg = CurrMsg & "Module Name: " & sModuleName & vbCrLf
            CurrMsg = CurrMsg & "Routine: " & sRoutine & vbCrLf
            ' Shows 0 when the caller passes no line number.
            CurrMsg = CurrMsg & "Line Number: " & CStr(ERL) & vbCrLf
            CurrMsg = CurrMsg & "Message: " & sText & vbCrLf
            CurrMsg = CurrMsg & "----------------------------------------------" & vbCrLf & vbCrLf

            Debug.Print(CurrMsg)
            fi = New System.IO.FileInfo(gsErrorLogFile)
            If fi.Exists Then
                oStream = System.IO.File.AppendText(gsErrorLogFile) 'Open file to append
            Else
                oStream = System.IO.File.CreateText(gsErrorLogFile) 'Create new file
            End If

            ' Together with the two line breaks after the separator, each entry is followed by two
            ' blank lines.
            oStream.Write(CurrMsg & vbCrLf) 'write data to file
            oStream.Flush() 'write data to disk
            oStream.Close() 'close the file
            oStream = Nothing 'clear filestream object
            WriteToErrorLog = True
        Catch ex As Exception
            WriteToErrorLog = False
            ' Releases the file even when writing it failed; a second failure on closing is ignored.
            Try
                If oStream IsNot Nothing Then oStream.Close()
            Catch
            End Try
        End Try
    End Function

End Module
