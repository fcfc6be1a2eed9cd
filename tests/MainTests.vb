''' <summary>
''' Exercises GetLocaleSpecificDT, SetFileDateTime, Exists and frmMain. The date tests read the
''' default frmMain instance's txtLog, where GetLocaleSpecificDT writes its fallback messages. The
''' culture test changes thread state and restores it in Finally. The file tests make temp files and
''' delete them afterwards.
''' </summary>
Public Class MainTests
    <Theory>
    <InlineData("en-US")>
    <InlineData("en-GB")>
    <InlineData("ja-JP")>
    Public Sub GetLocaleSpecificDT_ReadsUSTextInAnyDateOrder(ByVal sCulture As String)
        Dim oSaved As CultureInfo = Thread.CurrentThread.CurrentCulture
        Dim oLog As TextBox = Global.UpdaterClient.My.MyProject.Forms.frmMain.txtLog
        Dim sLogBefore As String = oLog.Text
        Try
            ' The three cultures cover month-first, day-first and year-first date orders.
            Thread.CurrentThread.CurrentCulture = New CultureInfo(sCulture)
            Assert.Equal(New Date(2012, 3, 14, 22, 5, 0), GetLocaleSpecificDT("3/14/2012 10:05:00 PM"))
            ' The culture's own branch reads it; the logged fallback is not needed.
            Assert.Equal(sLogBefore, oLog.Text)
        Finally
            ' Restoring the culture keeps the other tests from running under it.
            Thread.CurrentThread.CurrentCulture = oSaved
        End Try
    End Sub

    <Fact>
    Public Sub GetLocaleSpecificDT_LogsUnreadableTextAndThrowsWithoutSlashes()
        ' 13 cannot be a month and 45 cannot be a day, so no date order reads this text.
        Assert.Equal(Date.MinValue, GetLocaleSpecificDT("13/45/2012 xx"))
        Assert.Contains("GetLocaleSpecificDT:", Global.UpdaterClient.My.MyProject.Forms.frmMain.txtLog.Text)
        ' Text with no slash is expected to throw rather than be logged.
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() GetLocaleSpecificDT("2012-03-14"))
    End Sub

    <Fact>
    Public Sub SetFileDateTime_StampsAllThreeTimes()
        Dim sFile As String = Path.GetTempFileName()
        Try
            SetFileDateTime("3/14/2012 10:05:00 PM", sFile)
            ' 10:05 PM is 22:05 in local time, which is what the File getters return.
            Dim dtWant As New Date(2012, 3, 14, 22, 5, 0)
            Assert.Equal(dtWant, File.GetCreationTime(sFile))
            Assert.Equal(dtWant, File.GetLastAccessTime(sFile))
            Assert.Equal(dtWant, File.GetLastWriteTime(sFile))
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub Exists_FindsFilesAndFoldersOnly()
        Dim sFile As String = Path.GetTempFileName()
        Try
            Assert.True(Exists(sFile))
            ' The trailing separator is trimmed so the folder path has the same form as a file
            ' path.
            Assert.True(Exists(Path.GetTempPath().TrimEnd(Path.DirectorySeparatorChar)))
            Assert.False(Exists(sFile & ".missing"))
            Assert.False(Exists("   "))
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub AddTextLine_AppendsEachLineInOrder()
        Using oForm As New frmMain()
            oForm.AddTextLine("first")
            oForm.AddTextLine("second")
            ' Each line ends with CRLF, so Lines ends with an empty string.
            Assert.Equal(New String() {"first", "second", ""}, oForm.txtLog.Lines)
        End Using
    End Sub

    <Fact>
    Public Sub Load_SetsGoFrmMain()
        Using oForm As New frmMain()
            ' Show raises Load, and Load assigns goFrmMain.
            oForm.Show()
            Assert.Same(oForm, goFrmMain)
        End Using
    End Sub

    <Fact>
    Public Sub Start_KeepsTheMainWindowOpen()
        Using oProcess As Process = Process.Start("mono", """" & GetType(frmMain).Assembly.Location & """")
            Try
                ' If the process is still running after 4000 ms, the main window did not close at
                ' startup.
                Assert.False(oProcess.WaitForExit(4000))
            Finally
                If Not oProcess.HasExited Then oProcess.Kill()
            End Try
        End Using
    End Sub
End Class
