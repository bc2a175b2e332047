Imports sr8000hybrid.My

''' <summary>
''' Shares the Program collection with the settings tests, so xUnit never runs them at the same time
''' over the shared module state.
''' </summary>
<Collection("Program")>
Public Class Form1ContFeedTests
    Implements IDisposable
    Private ReadOnly f As New Form1
    ''' <summary>
    ''' Taken when each test's instance is built, so Boxes holds only what that test records.
    ''' </summary>
    Private ReadOnly Boxes As List(Of String) = Yanitla()
    Private Shared ReadOnly Folder As String = MyProject.Application.Info.DirectoryPath

    Public Sub New()
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    Private Sub WaitForTheRun()
        Dim t0 = Now
        ' Pumps messages for up to 30 s until the run button is enabled again, which marks the end
        ' of the run.
        Do Until f.Command_RunContFeed.Enabled OrElse (Now - t0).TotalSeconds > 30
            Application.DoEvents()
        Loop
        Assert.True(f.Command_RunContFeed.Enabled)
        Assert.False(f.Command_Cancel.Enabled)
    End Sub

    <Fact>
    Public Sub ContFeedSavesEachSheetsMarksBarcodesAndImagesUntilTheHopperIsEmpty()
        ' Two sheets: the first has 48 front mark digits, a back mark and a barcode; the second
        ' has only a front mark. Both images belong to sheet 001.
        Dim d = Hopper("F 009" & New String("0"c, 45) & vbLf & "B 9" & vbLf & "C E 4901234567894" & vbLf, "F 7" & vbLf)
        File.WriteAllBytes(Path.Combine(d, "001F.jpg"), {1, 2, 3})
        File.WriteAllBytes(Path.Combine(d, "001B.jpg"), {4, 5})
        ' Old output files are removed so that each assert sees only this run's files.
        For Each old In Directory.GetFiles(Folder, "00*")
            File.Delete(old)
        Next

        f.Command_RunContFeed.PerformClick()
        WaitForTheRun()

        Assert.Equal({":Hopper Empty"}, Boxes)
        Assert.Equal(" 2", f.Label_FeedCount.Text)
        Assert.Equal("Status:0x0", f.Label_Status.Text)
        Dim zeros = String.Concat(Enumerable.Repeat(",0", 45))
        ' A header of column numbers 1 to 48, then the sheet's row: a leading 1 and one value for
        ' each of the 48 digits, which is "1,0,0,9" followed by 45 zeros.
        Assert.Equal({"," & String.Join(",", Enumerable.Range(1, 48)), "1,0,0,9" & zeros}, File.ReadAllLines(Path.Combine(Folder, "001MarkF.csv")))
        Assert.Equal("1,7,0,0" & zeros, File.ReadAllLines(Path.Combine(Folder, "002MarkF.csv"))(1))
        ' The job switches back-side mark reading off.
        Assert.False(File.Exists(Path.Combine(Folder, "001MarkB.csv")))
        Assert.Equal("E,4901234567894", File.ReadAllText(Path.Combine(Folder, "001Bc1.txt")))
        Assert.False(File.Exists(Path.Combine(Folder, "002Bc1.txt")))
        Assert.Equal({1, 2, 3}, File.ReadAllBytes(Path.Combine(Folder, "001ImageF.jpg")))
        Assert.Equal({4, 5}, File.ReadAllBytes(Path.Combine(Folder, "001ImageB.jpg")))
        Assert.False(File.Exists(Path.Combine(Folder, "002ImageF.jpg")))
    End Sub

    <Fact>
    Public Sub CancelEndsARunThatKeepsTheWindowOpen()
        Hopper(Enumerable.Repeat("F 1", 500).ToArray())

        f.Command_RunContFeed.PerformClick()
        ' Closing during a run leaves the window open; only once Cancel has ended the run does
        ' Close dispose it.
        f.Close()
        Assert.False(f.IsDisposed)
        f.Command_Cancel.PerformClick()
        WaitForTheRun()

        ' The count only has to be below 500, because the cancel may land at any sheet.
        Assert.InRange(CInt(f.Label_FeedCount.Text), 0, 499)
        Assert.Empty(Boxes)
        f.Close()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub WithoutAHopperTheDeviceDoesNotOpenAndItsStatusShows()
        ' Points SKDV_HOPPER at sr8000nohopper under the temp folder. The open then fails with the
        ' status shown, the device handle stays 0 and the buttons are as they were before the run.
        Environment.SetEnvironmentVariable("SKDV_HOPPER", Path.Combine(Path.GetTempPath(), "sr8000nohopper"))

        f.Command_RunContFeed.PerformClick()

        Assert.Equal({"SkDv_OpenSingle:Status:0x20210002"}, Boxes)
        Assert.Equal("Status:0x20210002", f.Label_Status.Text)
        Assert.Equal(0, Module1.hSkDevice)
        Assert.True(f.Command_RunContFeed.Enabled)
        Assert.False(f.Command_Cancel.Enabled)
    End Sub
End Class
