Imports System.IO
Imports Xunit

''' <summary>
''' Utility's disc burning (Utility.BurnCD) on the stand-in recorder R: of stubs/BurnCD.
''' </summary>
Public Class BurnTests

    <Fact>
    Public Sub BurnHandsProgressToTheCallerAndStopBurnEndsIt()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "burn_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Path.Combine(dir, "VIDEO_TS"))
        File.WriteAllBytes(Path.Combine(dir, "VIDEO_TS", "VTS_01_1.VOB"), New Byte(2999) {})
        File.WriteAllBytes(Path.Combine(dir, "VIDEO_TS", "VIDEO_TS.IFO"), New Byte(999) {})
        Dim progress As New List(Of Object)
        Assert.True(Utility.BurnCD.Burn(dir, "R", "MYDISC", Sub(recorder, percent) progress.Add(percent)))
        Assert.Equal(100, progress.Last())
        ' StopBurn while the burn runs (here from its progress callback).
        Assert.False(Utility.BurnCD.Burn(dir, "R", "MYDISC", Sub(recorder, percent) Utility.BurnCD.StopBurn()))
    End Sub

End Class
