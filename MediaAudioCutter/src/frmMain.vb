' Lets a user open a media file, mark a start and an end time from the player's position, preview
' that span and save it as an MP3. Saving happens in two stages: mnuSaveFile_Click has
' objVideoEdit write the span to a temporary WAV file, and objVideoEdit_Complete, raised when that
' work ends, asks for a destination, encodes the WAV at the checked bitrate and deletes it. The
' shared m_blnIsPreview flag tells that Complete handler whether a preview or a save just ended,
' so each starter sets it before calling objVideoEdit. Toolbar buttons forward to their menu
' items, and a registration check read from the app settings decides whether a ten-day trial and a
' fifteen-second save limit apply.
Imports System.Configuration
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Methods"

    ''' <summary>
    ''' Computed afresh from the app settings on every read. Any exception yields False; for
    ''' example, a missing NoHardwareKeyCheck key makes AppSettings return Nothing, and the Trim
    ''' call on it throws. When the flag is true, only the serial is compared with CalculateSerial
    ''' of the key. Otherwise the key must also equal GetUniqueMagicKey.
    ''' </summary>
    Private ReadOnly Property m_blnRegistered() As Boolean
        Get
            Try
                Dim objRegistration As New Registration
                Dim Magickey As String = ConfigurationSettings.AppSettings("MagicKey")
                Dim SerialNumber As String = ConfigurationSettings.AppSettings("SerialNumber")
                ' The comparison ignores case and surrounding spaces, so " TRUE " counts as true.
                Dim blnNoKeyCheck As Boolean = ConfigurationSettings.AppSettings("NoHardwareKeyCheck").Trim.ToLower = "true"
                If blnNoKeyCheck Then
                    Return SerialNumber = objRegistration.CalculateSerial(Magickey, Magickey)
                Else
                    Return Magickey = objRegistration.GetUniqueMagicKey AndAlso SerialNumber = objRegistration.CalculateSerial(Magickey, Magickey)
                End If
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Declared WithEvents so that objMP3Encoding_EncodePercentageChanged receives encoding
    ''' progress from whichever instance is assigned here.
    ''' </summary>
    Private WithEvents objMP3Encoding As MP3Encoding

    ''' <summary>
    ''' Creates the encoder on first use and returns the same instance afterwards.
    ''' </summary>
    Private ReadOnly Property m_objMP3Encoding() As MP3Encoding
        Get
            If objMP3Encoding Is Nothing Then
                objMP3Encoding = New MP3Encoding
            End If
            Return objMP3Encoding
        End Get
    End Property

    ''' <summary>
    ''' Set only when mnuOpen_Click accepts a file. The preview and save paths pass it to AddAudio.
    ''' </summary>
    Private Property m_strMediaFileName() As String
        Get
            Return strMediaFileName
        End Get
        Set(ByVal Value As String)
            strMediaFileName = Value
        End Set
    End Property
    Private strMediaFileName As String

    ''' <summary>
    ''' Filled by mnuSaveFile_Click. objVideoEdit_Complete reads it, then clears it to an empty
    ''' string after deleting the file.
    ''' </summary>
    Private Property m_strWavFileName() As String
        Get
            Return strWavFileName
        End Get
        Set(ByVal Value As String)
            strWavFileName = Value
        End Set
    End Property
    Private strWavFileName As String

    ''' <summary>
    ''' Created on first use and reused for every file that is opened. Its intLength becomes the
    ''' default end time.
    ''' </summary>
    Private ReadOnly Property m_objMP3Info() As MP3Header
        Get
            If objMP3Info Is Nothing Then
                objMP3Info = New MP3Header
            End If
            Return objMP3Info
        End Get
    End Property
    Private objMP3Info As MP3Header

    ''' <summary>
    ''' Holds the caption captured at load, so each opened file replaces the bracketed name in the
    ''' title instead of adding another one.
    ''' </summary>
    Private ReadOnly Property m_strProgramName() As String
        Get
            Return strProgramName
        End Get
    End Property
    Private strProgramName As String

    ''' <summary>
    ''' Shows only the exception's message. The exception is neither logged nor rethrown.
    ''' </summary>
    Private Sub HandleError(ByVal a_eErr As Exception)
        MessageBox.Show(a_eErr.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Equal times pass. The throw lets the caller's Catch report the problem before objVideoEdit
    ''' is touched.
    ''' </summary>
    Private Sub CheckStartEndTime()
        If nupdEndTime.Value < nupdStartTime.Value Then
            Throw New Exception("End time should not be smaller than start time!")
        End If
    End Sub

    Private Sub PreSaveCheck()
        ' Applies to saves only. Example: with start 10 and end 40 on an unregistered copy, 30 >
        ' 15, so the warning appears and the end becomes 25. A span of exactly 15 passes
        ' unchanged.
        If nupdEndTime.Value - nupdStartTime.Value > 15 AndAlso Not m_blnRegistered Then
            Dim strMessage As String = "For unregistered users, this program will only convert not more than 15 seconds from your selection." & Environment.NewLine & _
             "If you like this software, please register it!"
            MessageBox.Show(strMessage, "Limitation of unregistered users", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            nupdEndTime.Value = nupdStartTime.Value + 15
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Leaves the toolbar buttons disabled until a file is opened, then runs the trial check. The
    ''' trial start is the creation time of a marker file in the system folder, which is written on
    ''' first run.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Must run before anything changes Me.Text, because this is the only assignment behind
            ' m_strProgramName.
            strProgramName = Me.Text
            tbbSaveFile.Enabled = False
            tbbMarkEnd.Enabled = False
            tbbMarkStart.Enabled = False
            tbbPreview.Enabled = False
            tbbStop.Enabled = False

            'Start trial checking
            Dim strTrialFileName As String = "RCMAC.xml"
            If File.Exists(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), strTrialFileName)) Then
                Dim objTrialFile As New FileInfo(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), strTrialFileName))
                ' Setting the clock back before the marker's creation time also counts as expired.
                ' Example: a marker created at noon expires at any moment after noon ten days
                ' later.
                If Date.Now < objTrialFile.CreationTime OrElse Date.Now > objTrialFile.CreationTime.AddDays(10) Then
                    If Not m_blnRegistered Then
                        MessageBox.Show("The trial period of the software has been finished." & Environment.NewLine & "If you like this software please consider to buy it. The program will now quit.", "Expired", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' Quits even where the page can't be opened. Mono can't end the message loop
                        ' from Load, so the process ends here once the forms are closed.
                        Try
                            Process.Start("http://www.lannerix.example/mediaaudiocutter/register.htm")
                        Finally
                            System.Windows.Forms.Application.[Exit]()
                            Environment.Exit(0)
                        End Try
                    End If
                End If
            Else
                Try
                    ' Any failure to write the marker, such as having no rights to the system
                    ' folder, is swallowed. The marker is then tried again on the next start.
                    Dim swTrialFile As New StreamWriter(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), strTrialFileName))
                    swTrialFile.Write(" ")
                    swTrialFile.Close()
                Catch
                End Try
            End If
            If Not m_blnRegistered Then
                Dim objTrialFile As New FileInfo(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.System), strTrialFileName))
                ' Days is truncated, so a span of 1 day 23 hours is shown as 1.
                Dim intDaysUsed As TimeSpan = DateTime.Now.Subtract(objTrialFile.CreationTime)
                Dim strDaysUsed As String = intDaysUsed.Days.ToString()
                Dim strMessage As String = String.Format("This is a 10 days trial of this software and you have now used it for {0} day(s)." & Environment.NewLine & "If you like the software please consider to buy it!", strDaysUsed) + Environment.NewLine + "Do you want to view the registraion page now?"
                If MessageBox.Show(strMessage, "Trial Version", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                    Process.Start("http://www.lannerix.example/mediaaudiocutter/register.htm")
                End If
            End If
            'End trial checking
        Catch ex As Exception
            HandleError(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Closes every form. Cursor and error handling follow the same pattern as the other
            ' handlers.
            System.Windows.Forms.Application.[Exit]()
        Catch ex As Exception
            HandleError(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdMarkStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMarkStart.Click, mnuMarkStart.Click

        Me.Cursor = Cursors.WaitCursor
        Try
            ' A negative position is skipped, leaving the field unchanged. A value outside the
            ' NumericUpDown's range makes the setter throw, and HandleError reports it.
            Dim fCurPosition As Double = objMediaPlayer.CurrentPosition
            If fCurPosition >= 0 Then
                nupdStartTime.Value = fCurPosition
            End If
        Catch ex As Exception
            HandleError(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdMarkEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMarkEnd.Click, mnuMarkEnd.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Start and end may be marked in any order here. CheckStartEndTime enforces the order
            ' only when a preview or save starts.
            Dim fCurPosition As Double = objMediaPlayer.CurrentPosition
            If fCurPosition >= 0 Then
                nupdEndTime.Value = fCurPosition
            End If
        Catch ex As Exception
            HandleError(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Stops playback, and any running preview through mnuStop, before the dialog opens.
            objMediaPlayer.Stop()
            If m_blnIsPreview Then
                mnuStop.PerformClick()
            End If
            If objOpenFileDlg.ShowDialog(Me) = DialogResult.OK Then
                Dim objFileInfo As New FileInfo(objOpenFileDlg.FileName)
                ' The extension is lower-cased, so ".MP3" is also accepted.
                Select Case objFileInfo.Extension.ToLower
                    Case ".mp3", ".wma", ".wmv", ".mpg", ".avi"
                        m_strMediaFileName = objOpenFileDlg.FileName
                        objMediaPlayer.Open(m_strMediaFileName)
                        nupdStartTime.Value = 0

                        'Read the length of the MP3 file and make it the default end time
                        m_objMP3Info.ReadMP3Information(m_strMediaFileName)
                        ' The header reader runs for every accepted type, and its length becomes
                        ' the end time, so by default the whole file is selected.
                        nupdEndTime.Value = m_objMP3Info.intLength

                        Me.Text = m_strProgramName & " [" & Path.GetFileName(m_strMediaFileName) & "]"
                        tbbSaveFile.Enabled = True
                        tbbMarkEnd.Enabled = True
                        tbbMarkStart.Enabled = True
                        tbbPreview.Enabled = True
                        ' Stop stays disabled until a preview actually starts.
                        tbbStop.Enabled = False
                    Case Else
                        MessageBox.Show("This program only supports the following file types as input: *.mp3, *.mpg, *.wma, *.wmv, *.avi", "File type not supported", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Select
            End If
        Catch ex As Exception
            HandleError(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only starts the cut, and objVideoEdit_Complete finishes it. The cursor and toolbar are
    ''' restored here only on failure. On success, Complete's Finally restores them.
    ''' </summary>
    Private Sub mnuSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveFile.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Cleared before anything else, so that Complete treats the result as a save rather
            ' than a preview.
            m_blnIsPreview = False
            objMediaPlayer.Stop()

            CheckStartEndTime()
            ' The order matters: times are validated first, and then the limit is applied to a
            ' valid start.
            PreSaveCheck()

            ' Every save uses this same temporary name, which Complete deletes afterwards.
            m_strWavFileName = Path.Combine(Path.GetTempPath, "mp3cut.wav")
            tbrMenu.Enabled = False

            'Do the magic of cutting
            objVideoEdit.Init()
            objVideoEdit.AddAudio(m_strMediaFileName, nupdStartTime.Value, nupdEndTime.Value)
            objVideoEdit.Save2Wave(m_strWavFileName, 1, 11025, 8)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            HandleError(ex)
            tbrMenu.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' After a preview, this only turns Stop off and re-enables the player. After a save, it asks
    ''' for a destination. Cancelling the dialog skips encoding but still deletes the temporary WAV.
    ''' </summary>
    Private Sub objVideoEdit_Complete(ByVal sender As Object, ByVal e As System.EventArgs) Handles objVideoEdit.Complete
        Me.Cursor = Cursors.WaitCursor
        Try
            If m_blnIsPreview Then
                tbbStop.Enabled = False
                objMediaPlayer.Enabled = True
            Else
                objVideoEdit.Init()
                If objSaveFileDlg.ShowDialog(Me) = DialogResult.OK Then
                    tbrMenu.Enabled = False
                    objProgressBar.Value = 0
                    objProgressBar.Visible = True
                    ' 128 is used when no bitrate item is checked. Otherwise the checked item's
                    ' caption is parsed, so captions must be plain numbers such as "192", or CInt
                    ' throws and HandleError reports it.
                    Dim intMp3OutputBitrate As Integer = 128
                    For Each objMenuItem As MenuItem In mnuOutputMp3BitRate.MenuItems
                        If objMenuItem.Checked Then
                            intMp3OutputBitrate = CInt(objMenuItem.Text)
                            Exit For
                        End If
                    Next
                    ' The following lines hide the bar and report success as soon as this call
                    ' returns.
                    m_objMP3Encoding.EncodeWAVEtoMP3(m_strWavFileName, intMp3OutputBitrate, objSaveFileDlg.FileName)
                    objProgressBar.Visible = False
                    MessageBox.Show(String.Format("File has been successfully saved to ""{0}"".", objSaveFileDlg.FileName), "Save As...", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' Runs whether the user saved or cancelled the dialog.
                If File.Exists(m_strWavFileName) Then
                    File.Delete(m_strWavFileName)
                End If
                m_strWavFileName = String.Empty
            End If
        Catch ex As Exception
            HandleError(ex)
            objProgressBar.Visible = False
        Finally
            Me.Cursor = Cursors.Default
            ' Re-enables the toolbar that mnuSaveFile_Click or the encode branch disabled, whether
            ' the handler succeeded or failed.
            tbrMenu.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Set true by mnuPreview_Click and false by mnuSaveFile_Click. Read by objVideoEdit_Complete
    ''' and mnuOpen_Click.
    ''' </summary>
    Private m_blnIsPreview As Boolean = False

    Private Sub mnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreview.Click
        Me.Cursor = Cursors.WaitCursor

        Try
            ' Set first, so that Complete treats the finished work as a preview. The
            ' fifteen-second limit from PreSaveCheck is not applied here.
            m_blnIsPreview = True
            objMediaPlayer.Stop()
            CheckStartEndTime()

            ' The player stays disabled until Complete, Stop Preview or a failed start re-enables it.
            objMediaPlayer.Enabled = False
            objVideoEdit.Init()
            objVideoEdit.AddAudio(m_strMediaFileName, nupdStartTime.Value, nupdEndTime.Value)
            objVideoEdit.Preview()
            tbbStop.Enabled = True
        Catch ex As Exception
            HandleError(ex)
            objMediaPlayer.Enabled = True
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub mnuStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuStop.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Cancels whatever objVideoEdit is running and leaves m_blnIsPreview as it was.
            objVideoEdit.Cancel()
            tbbStop.Enabled = False
            objMediaPlayer.Enabled = True
        Catch ex As Exception
            HandleError(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub tbrMenu_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrMenu.ButtonClick
        Try
            ' The button is converted to myToolBarButton. A plain ToolBarButton fails the cast,
            ' and HandleError reports it. Buttons without a MenuItem do nothing.
            Dim myButton As myToolBarButton = e.Button
            If Not myButton.MenuItem Is Nothing Then
                myButton.MenuItem.PerformClick()
            End If
        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    Private Sub mnuHelpTopics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpTopics.Click
        ' The help file is looked up next to the executable and opened with the shell's default
        ' handler for its type.
        Dim strHelpFilePath As String = Path.Combine(Path.GetDirectoryName(Application.ExecutablePath), "readme.pdf")
        If File.Exists(strHelpFilePath) Then
            Process.Start(strHelpFilePath)
        Else
            Dim strMessage As String = "Help file does not exist, please go to the software's web site to get the latest copy." + Environment.NewLine + "Do you want to go there now?"
            If MessageBox.Show(strMessage, "Help file not found", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                Process.Start("http://www.lannerix.example")
            End If
        End If
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        MessageBox.Show(m_strProgramName & Environment.NewLine & Environment.NewLine & "Provided by LanneRix.example" & Environment.NewLine & Environment.NewLine & "(This software uses LAME encoder)", "About...", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub tmrPlayTime_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmrPlayTime.Elapsed
        ' Shows the position rounded to two places, so 12.3456 appears as 12.35. A negative
        ' position appears as 0.
        lblCurrentPlayTime.Text = "Currently Playing At: " & IIf(objMediaPlayer.CurrentPosition >= 0, Math.Round(objMediaPlayer.CurrentPosition, 2), "0") & "sec"
    End Sub

    Private Sub objMP3Encoding_EncodePercentageChanged(ByVal a_intPercent As Integer) Handles objMP3Encoding.EncodePercentageChanged
        objProgressBar.Value = a_intPercent
        ' DoEvents lets the progress bar repaint, and the form respond, while encoding is still
        ' running.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Works like a radio group: every bitrate item is cleared and then the clicked one is checked,
    ''' so it is the item objVideoEdit_Complete picks up.
    ''' </summary>
    Private Sub mnuBitrates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBitrate64.Click, mnuBitrate80.Click, mnuBitrate96.Click, mnuBitrate128.Click, mnuBitrate192.Click
        Dim objMenuItem As MenuItem
        For Each objMenuItem In mnuOutputMp3BitRate.MenuItems
            objMenuItem.Checked = False
        Next
        CType(sender, MenuItem).Checked = True
    End Sub
End Class
