Imports System.Diagnostics
Imports System.IO
Imports System.Linq

''' <summary>
''' The program's commands, each tried from its start as a user does.
''' </summary>
Public Class FormTests
    ''' <summary>
    ''' Media.Make skips a file that already exists, so this tone is made once and shared by the
    ''' tests that need a 40 s MP3.
    ''' </summary>
    Private Shared ReadOnly m_strTone40 As String = Media.Make("tone40.mp3", Media.Tone(40) & " -b:a 128k")

    <Fact>
    Public Sub StartsWithTrialMessageThenMainWindow()
        Using objProgram As New ProgramDriver
            ' The working folder is new, so this run starts the trial; Start answers this box with
            ' No, and the marker file then appears in the folder.
            Assert.StartsWith("This is a 10 days trial of this software and you have now used it for 0 day(s).", objProgram.Start())
            Assert.True(File.Exists(Path.Combine(objProgram.Folder, "RCMAC.xml")))
            Dim objForm As frmMain = objProgram.MainForm
            Assert.Equal("Media Audio Cutter", objProgram.Read(Function() objForm.Text))
            Assert.Equal({"&File", "&Settings", "&Help"}, objForm.Menu.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text))
            Assert.True(objProgram.Read(Function() objForm.tbrMenu.Visible AndAlso objForm.objMediaPlayer.Visible AndAlso objForm.nupdStartTime.Visible AndAlso objForm.nupdEndTime.Visible))
            ' The play-time timer writes this label, so the test polls it until it shows 0.
            ProgramDriver.WaitFor(Function() objProgram.Read(Function() objForm.lblCurrentPlayTime.Text = "Currently Playing At: 0sec"))
        End Using
    End Sub

    <Fact>
    Public Sub HelpAboutAndExit()
        Using objProgram As New ProgramDriver
            objProgram.Start()
            Dim objForm As frmMain = objProgram.MainForm
            objProgram.Click(objForm.mnuHelpTopics)
            ' The test folder holds no help file, and the box is answered No.
            Assert.StartsWith("Help file does not exist", objProgram.Answer("Help file not found", "No"))
            objProgram.Click(objForm.mnuAbout)
            Assert.Contains("LAME", objProgram.Answer("About...", "OK"))
            objProgram.Click(objForm.mnuExit)
            ' Exit ends the program's thread; HasEnded joins that thread for up to 15 s.
            Assert.True(objProgram.HasEnded)
        End Using
    End Sub

    <Fact>
    Public Sub ExpiredTrialQuits()
        ' The program ends its process, so it runs in its own, and the Expired box is answered with
        ' the Return key.
        Using objProgram As New ProgramDriver
            ' The relative path lands in objProgram.Folder, the current directory that
            ' ProgramDriver set; touch dates the marker 20 days back, past the 10-day trial.
            File.WriteAllText("RCMAC.xml", " ")
            Process.Start("touch", "-d ""20 days ago"" RCMAC.xml").WaitForExit()
            ' The process starts with the folder as its working directory, so the program finds
            ' that marker.
            Dim objRun As Process = Process.Start(New ProcessStartInfo("mono", """" & GetType(frmMain).Assembly.Location & """") With {.UseShellExecute = False, .WorkingDirectory = objProgram.Folder})
            Try
                ' xdotool waits for a window named Expired and prints its id; timeout stops the
                ' search after 20 s.
                Dim objSearch As Process = Process.Start(New ProcessStartInfo("timeout", "20 xdotool search --sync --name Expired") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                Dim strWindow As String = objSearch.StandardOutput.ReadLine()
                Threading.Thread.Sleep(1000)
                ' After a second the program still waits on the box, so its exit below comes from
                ' the answer.
                Assert.False(objRun.HasExited)
                Process.Start("xdotool", "key --window " & strWindow & " Return").WaitForExit()
                Assert.True(objRun.WaitForExit(15000))
                Assert.Equal(0, objRun.ExitCode)
            Finally
                ' Leaves no process behind when an assertion above fails.
                If Not objRun.HasExited Then objRun.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ToolbarFollowsOpenFileAndRunsMenuItems()
        Using objProgram As New ProgramDriver
            objProgram.Start()
            Dim objForm As frmMain = objProgram.MainForm
            ' These are the ten states that myToolBarButton keeps together: each toolbar button
            ' with its menu item and, for the marks, the form's Mark button.
            Dim objLinked As Func(Of Boolean()) = Function() {objForm.tbbSaveFile.Enabled, objForm.mnuSaveFile.Enabled, objForm.tbbMarkStart.Enabled, objForm.mnuMarkStart.Enabled, objForm.cmdMarkStart.Enabled,
                                                              objForm.tbbMarkEnd.Enabled, objForm.mnuMarkEnd.Enabled, objForm.cmdMarkEnd.Enabled, objForm.tbbPreview.Enabled, objForm.mnuPreview.Enabled}
            Assert.All(objProgram.Read(objLinked), Sub(blnEnabled) Assert.False(blnEnabled))
            ' Stop is not among them; it stays off until something plays, even after a file is
            ' opened.
            Assert.False(objProgram.Read(Function() objForm.tbbStop.Enabled OrElse objForm.mnuStop.Enabled))
            objProgram.Open(m_strTone40)
            Assert.All(objProgram.Read(objLinked), Sub(blnEnabled) Assert.True(blnEnabled))
            Assert.False(objProgram.Read(Function() objForm.tbbStop.Enabled OrElse objForm.mnuStop.Enabled))
            ' The toolbar's Mark As Start, clicked with the player at 0, marks 0 over 5.
            objProgram.SetTimes(5, 10)
            ' ToolBar has no public click, so its protected OnButtonClick is called by reflection
            ' with the Mark start button, as a real click on it would.
            objProgram.Run(Sub() objForm.tbrMenu.GetType().GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(objForm.tbrMenu, {New ToolBarButtonClickEventArgs(objForm.tbbMarkStart)}))
            Assert.Equal(0D, objProgram.Read(Function() objForm.nupdStartTime.Value))
        End Using
    End Sub

    <Fact>
    Public Sub OpenSetsLengthOfMP3AsEndAndRefusesOtherTypes()
        Using objProgram As New ProgramDriver
            objProgram.Start()
            Dim objForm As frmMain = objProgram.MainForm
            ' Constant bitrate with an ID3v2 tag; variable bitrate with a Xing frame and no tag; no MP3.
            For Each objCase In {Tuple.Create(Media.Make("cbr7.mp3", Media.Tone(7) & " -b:a 128k -write_xing 0"), 7D),
                                 Tuple.Create(Media.Make("vbr65.mp3", Media.Tone(65) & " -q:a 6 -id3v2_version 0"), 65D),
                                 Tuple.Create(Media.Make("tone3.wma", Media.Tone(3) & " -c:a wmav2"), 0D)}
                ' Each file replaces the one before, so the end time must follow each in turn,
                ' down to 0 for the WMA.
                objProgram.Open(objCase.Item1)
                Assert.Equal(objCase.Item2, objProgram.Read(Function() objForm.nupdEndTime.Value))
                ' The title names the open file in brackets; Open itself waits for this title.
                Assert.Equal("Media Audio Cutter [" & Path.GetFileName(objCase.Item1) & "]", objProgram.Read(Function() objForm.Text))
            Next
            Dim strText As String = Path.Combine(objProgram.Folder, "notes.txt")
            File.WriteAllText(strText, "text")
            objProgram.Click(objForm.mnuOpen)
            ' Open is not used here because it waits for a title that a refused file never sets.
            objProgram.ChooseFile(objForm.objOpenFileDlg, strText)
            Assert.StartsWith("This program only supports", objProgram.Answer("File type not supported", "OK"))
        End Using
    End Sub

    <Fact>
    Public Sub MarkStartAndEndFromPlayerPosition()
        Using objProgram As New ProgramDriver
            objProgram.Start()
            Dim objForm As frmMain = objProgram.MainForm
            objProgram.Open(m_strTone40)
            ' These are the player's only seek bar and only button, found among its child
            ' controls.
            Dim objSeekBar As TrackBar = objForm.objMediaPlayer.Controls.OfType(Of TrackBar).Single()
            Dim objPlay As Button = objForm.objMediaPlayer.Controls.OfType(Of Button).Single()
            ' There are 400 steps for 40 s, so a step is a tenth of a second and 125 means 12.5 s.
            Assert.Equal(400, objProgram.Read(Function() objSeekBar.Maximum))
            objProgram.Run(Sub() objSeekBar.Value = 125)
            objProgram.Run(AddressOf objForm.cmdMarkStart.PerformClick)
            Assert.Equal(12.5D, objProgram.Read(Function() objForm.nupdStartTime.Value))
            ProgramDriver.WaitFor(Function() objProgram.Read(Function() objForm.lblCurrentPlayTime.Text = "Currently Playing At: 12.5sec"))
            ' About a second of play after 12.5 s puts Mark end near 13.5; the range allows for
            ' start-up delay and timer steps.
            objProgram.Run(AddressOf objPlay.PerformClick)
            Threading.Thread.Sleep(1000)
            objProgram.Click(objForm.mnuMarkEnd)
            Dim decEnd As Decimal = objProgram.Read(Function() objForm.nupdEndTime.Value)
            Assert.InRange(decEnd, 13.4D, 14.5D)
        End Using
    End Sub

    ''' <summary>Saves the marked selection with File > Save MP3 As into a new file; returns the message.</summary>
    Private Shared Function Save(ByVal objProgram As ProgramDriver, ByVal strMp3File As String) As String
        ' Click only posts the menu command, so ChooseFile waits for the dialog to show before
        ' filling it in.
        objProgram.Click(objProgram.MainForm.mnuSaveFile)
        objProgram.ChooseFile(objProgram.MainForm.objSaveFileDlg, strMp3File)
        Return objProgram.Answer("Save As...", "OK")
    End Function

    <Fact>
    Public Sub SaveCutsSelectionToMP3AtChosenBitrate()
        Using objProgram As New ProgramDriver
            objProgram.Start()
            Dim objForm As frmMain = objProgram.MainForm
            ' A 15 s clip with video and WMA audio, so the sound is cut out of a video file.
            Dim strWmv As String = Media.Make("clip.wmv", "-f lavfi -i testsrc=duration=15:size=160x120:rate=10 " & Media.Tone(15) & " -c:v wmv2 -c:a wmav2")
            For Each objCase In {Tuple.Create(m_strTone40, objForm.mnuBitrate64, 64), Tuple.Create(m_strTone40, objForm.mnuBitrate192, 192), Tuple.Create(strWmv, objForm.mnuBitrate96, 96)}
                ' The bitrate is chosen before the file is opened and saved.
                objProgram.Click(objCase.Item2)
                objProgram.Open(objCase.Item1)
                objProgram.SetTimes(5, 12)
                Dim strMp3 As String = Path.Combine(objProgram.Folder, "cut" & objCase.Item3 & ".mp3")
                Assert.Equal("File has been successfully saved to """ & strMp3 & """.", Save(objProgram, strMp3))
                ' The 5 to 12 s selection gives a 7 s MP3, and ffprobe's bit rate must lie within
                ' 1% of the chosen one.
                Assert.Equal(7, Media.Probe(strMp3, "duration"), 0.1)
                Assert.Equal(objCase.Item3 * 1000, Media.Probe(strMp3, "bit_rate"), objCase.Item3 * 10.0)
                Assert.Equal(100, objProgram.Read(Function() objForm.objProgressBar.Value))
                Assert.False(File.Exists(Path.Combine(Path.GetTempPath(), "mp3cut.wav")))
                Assert.True(objProgram.Read(Function() objForm.tbrMenu.Enabled))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub UnregisteredCopySavesAtMostFifteenSeconds()
        ' A key and serial that don't belong together, with and without the hardware check.
        For Each strNoHardwareKeyCheck As String In {"false", "true"}
            ' This machine's key is paired with a serial that does not belong to it and written
            ' before the program starts; both NoHardwareKeyCheck values must still leave the copy
            ' unregistered.
            ProgramDriver.SetRegistration(New Registration().GetUniqueMagicKey(), "12345-67890-ABCDE-F0123", strNoHardwareKeyCheck)
            Try
                Using objProgram As New ProgramDriver
                    Assert.StartsWith("This is a 10 days trial", objProgram.Start())
                    Dim objForm As frmMain = objProgram.MainForm
                    objProgram.Open(m_strTone40)
                    ' This is a 30 s selection; the limitation box comes before the save dialog,
                    ' and the end is then pulled to 10 + 15 = 25.
                    objProgram.SetTimes(10, 40)
                    Dim strMp3 As String = Path.Combine(objProgram.Folder, "limited.mp3")
                    objProgram.Click(objForm.mnuSaveFile)
                    Assert.StartsWith("For unregistered users", objProgram.Answer("Limitation of unregistered users", "OK"))
                    objProgram.ChooseFile(objForm.objSaveFileDlg, strMp3)
                    objProgram.Answer("Save As...", "OK")
                    Assert.Equal(25D, objProgram.Read(Function() objForm.nupdEndTime.Value))
                    Assert.Equal(15, Media.Probe(strMp3, "duration"), 0.1)
                End Using
            Finally
                ' Empty values are written back, so the tests that follow start unregistered.
                ProgramDriver.SetRegistration("", "", "false")
            End Try
        Next
    End Sub

    <Fact>
    Public Sub SaveShowsErrorsAndGivesToolbarBack()
        Using objProgram As New ProgramDriver
            objProgram.Start()
            Dim objForm As frmMain = objProgram.MainForm
            objProgram.Open(m_strTone40)
            ' A start after the end is refused with an error box.
            objProgram.SetTimes(12, 5)
            objProgram.Click(objForm.mnuSaveFile)
            Assert.Equal("End time should not be smaller than start time!", objProgram.Answer("Error", "OK"))
            ' A file that is no media, named as one: ffmpeg's own message is shown.
            Dim strBroken As String = Path.Combine(objProgram.Folder, "broken.mp3")
            ' The file holds text under an .mp3 name; Open still returns, since it only waits for
            ' the title.
            File.WriteAllText(strBroken, "no media")
            objProgram.Open(strBroken)
            objProgram.SetTimes(0, 5)
            objProgram.Click(objForm.mnuSaveFile)
            Assert.Contains("broken.mp3", objProgram.Answer("Error", "OK"))
            ' After a failed save, the toolbar must be usable again.
            Assert.True(objProgram.Read(Function() objForm.tbrMenu.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub PreviewPlaysSelectionUntilItEndsOrIsStopped()
        Using objProgram As New ProgramDriver
            objProgram.Start()
            Dim objForm As frmMain = objProgram.MainForm
            ' Previewing shows as Stop on and the player locked.
            Dim objPreviewing As Func(Of Boolean) = Function() objForm.tbbStop.Enabled AndAlso Not objForm.objMediaPlayer.Enabled
            objProgram.Open(m_strTone40)
            objProgram.SetTimes(2, 6)
            objProgram.Click(objForm.mnuPreview)
            Assert.True(objProgram.Read(objPreviewing))
            Dim objWatch As Stopwatch = Stopwatch.StartNew()
            ProgramDriver.WaitFor(Function() Not objProgram.Read(objPreviewing))
            ' The 2 to 6 s selection plays for 4 s; the range allows for start-up and polling
            ' delay.
            Assert.InRange(objWatch.Elapsed.TotalSeconds, 3, 6)
            Assert.True(objProgram.Read(Function() objForm.objMediaPlayer.Enabled AndAlso objForm.tbrMenu.Enabled))
            objProgram.Click(objForm.mnuPreview)
            Assert.True(objProgram.Read(objPreviewing))
            ' Stop ends the preview at once, without waiting for the end of the selection.
            objProgram.Click(objForm.mnuStop)
            Assert.False(objProgram.Read(objPreviewing))
            Assert.True(objProgram.Read(Function() objForm.objMediaPlayer.Enabled))
        End Using
    End Sub
End Class
