Public Class clsSharedFunctions

    'function to generate a random filename to create a temporary export file into the %temp% directory
    Public Function tempFileName(Optional ByVal ext As String = "tmp") As String

        'make sure the directory we're trying to write temp files to ends with a backslash
        Dim strTempDir = Environment.GetEnvironmentVariable("TEMP")
        ' Adds the trailing backslash so the file name can be appended directly.
        If Not strTempDir.EndsWith("\") Then strTempDir = strTempDir & "\"

        'generate a temporary filename for the ascii export file
        Dim temp = DateTime.Now
        tempFileName = strTempDir & "brarerex_temp_file_" & Format(DateTime.Now, "yyyyMMdd_HHmmss") & temp.Millisecond & RandomNumber(1000, 1) & "." & ext

    End Function

    Public Function cleanUpTempFiles() As Integer
        cleanUpTempFiles = 0
        Dim tempDirInfo As IO.DirectoryInfo
        Dim strTempDir As String = Environment.GetEnvironmentVariable("TEMP")
        If Not strTempDir.EndsWith("\") Then strTempDir = strTempDir & "\"

        tempDirInfo = New IO.DirectoryInfo(strTempDir)
        ' Matches the prefix that tempFileName writes, so every export file this tool left in the
        ' temp directory is removed.
        For Each tempFile As System.IO.FileInfo In tempDirInfo.GetFiles("*brarerex_temp_file_*")

            Try
                tempFile.Delete()
                ' Only files that were actually deleted are counted; files that are locked or
                ' refused are skipped silently.
                cleanUpTempFiles = cleanUpTempFiles + 1
            Catch ex As Exception
                'can ignore deleting the file
            End Try

        Next

    End Function

    ' One generator for every call, so two names asked for within the same millisecond differ.
    Private Shared ReadOnly randomGenerator As New Random

    'function to generate a random integer
    Public Function RandomNumber(ByVal MaxNumber As Integer, Optional ByVal MinNumber As Integer = 0) As Integer
        Dim intSwap As Integer

        ' Bounds passed in reverse are swapped, because Random.Next throws when min exceeds max.
        If MinNumber > MaxNumber Then
            intSwap = MinNumber
            MinNumber = MaxNumber
            MaxNumber = intSwap
        End If

        ' The upper bound is exclusive, so RandomNumber(1000, 1) yields 1 to 999.
        Return randomGenerator.Next(MinNumber, MaxNumber)
    End Function

End Class
