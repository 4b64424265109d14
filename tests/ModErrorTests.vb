''' <summary>
''' Checks the two log writers: WriteToErrorLog appends labelled module, routine and message entries
''' to the file named by gsErrorLogFile, and WriteToLog appends to or replaces a file, optionally
''' stamping each line. The error-log test restores or deletes that file afterwards; the other works
''' on a temp file.
''' </summary>
Public Class ModErrorTests

    <Fact>
    Public Sub WriteToErrorLogAppendsAnEntry()
        Dim sFile As String = gsErrorLogFile
        ' Nothing marks a file that didn't exist, so cleanup deletes it instead of rewriting it.
        Dim sOld As String = If(IO.File.Exists(sFile), IO.File.ReadAllText(sFile), Nothing)
        Try
            Assert.True(WriteToErrorLog("modTest", "FirstRoutine", "first message"))
            Assert.True(WriteToErrorLog("modTest", "SecondRoutine", "second message"))
            Dim sText As String = IO.File.ReadAllText(sFile)
            Assert.Contains("Module Name: modTest" & vbNewLine & "Routine: FirstRoutine", sText)
            Assert.Contains("Message: first message", sText)
            Assert.Contains("Routine: SecondRoutine", sText)
            Assert.Contains("Message: second message", sText)
        Finally
            If sOld Is Nothing Then IO.File.Delete(sFile) Else IO.File.WriteAllText(sFile, sOld)
        End Try
    End Sub

    <Fact>
    Public Sub WriteToLogAppendsReplacesAndStamps()
        Dim sFile As String = IO.Path.GetTempFileName()
        Try
            ' Third argument True replaces the file; fourth False skips the "yyyy-MM-dd HH:mm:ss
            ' || " stamp that the default adds.
            WriteToLog(sFile, "first", False, False)
            WriteToLog(sFile, "second", False, False)
            Assert.Equal({"first", "second"}, IO.File.ReadAllLines(sFile))
            WriteToLog(sFile, "third", True, False)
            Assert.Equal({"third"}, IO.File.ReadAllLines(sFile))
            WriteToLog(sFile, "fourth", True)
            Assert.Matches("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d \|\| fourth$", IO.File.ReadAllLines(sFile).Single())
        Finally
            IO.File.Delete(sFile)
        End Try
    End Sub

End Class
