Imports System.IO
Imports MessageManager
Imports Xunit

Public Class MessageManagerTests

    <Fact>
    Public Sub GetParametersTakesSwitchesAndTheirValues()
        ' As the asserts show, "-debug" followed by another switch maps to Nothing, while "-o"
        ' ends up holding "x", the last bare argument after it, not "a.txt".
        Dim p = ArgvManager.GetParameters({"-debug", "-o", "a.txt", "x"})
        Assert.True(p.ContainsKey("debug"))
        Assert.Null(p("debug"))
        Assert.Equal("x", p("o"))
        ' A repeated switch loses none of the arguments after it.
        Assert.Equal("a.txt", ArgvManager.GetParameters({"-debug", "-debug", "-o", "a.txt"})("o"))
    End Sub

    <Fact>
    Public Sub LogWritesSeverityAndClearLogEmptiesIt()
        ' A fresh name in the temp folder gives each run its own log, and the "old run" line lets
        ' the test see that ClearLog removes earlier content.
        Dim logFile As String = Path.Combine(Path.GetTempPath(), "mm_" & Guid.NewGuid().ToString("N") & ".log")
        File.WriteAllText(logFile, "old run" & vbLf)
        LogManager.SetLogFile(logFile)
        Assert.True(LogManager.ClearLog())
        Assert.False(File.Exists(logFile))

        ' With IsDebug off, WriteLineDebug must write nothing, which the "hidden" assert checks.
        LogManager.IsDebug = False
        LogManager.WriteLine("hello")
        LogManager.WriteLineError("broken")
        LogManager.WriteLineDebug("hidden")
        ' Trace.Flush pushes any buffered listener output to disk before the file is read back.
        Trace.Flush()
        Dim text As String
        ' FileShare.ReadWrite lets the file be read while the logger may still hold it open for
        ' writing.
        Using r As New FileStream(logFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            text = New StreamReader(r).ReadToEnd()
        End Using
        Assert.Contains("[INFO]   hello", text)
        Assert.Contains("[ERROR]  broken", text)
        Assert.DoesNotContain("hidden", text)
        Assert.DoesNotContain("old run", text)
    End Sub

End Class
