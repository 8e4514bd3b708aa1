Imports System.Collections.Generic
Imports System.Configuration
Imports System.Diagnostics
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as a user does (its entry point, on a thread of its own, in a fresh working
''' folder that gets the trial marker) and, from the test's thread, answers its message boxes and
''' file dialogs the way a user does.
''' </summary>
Public Class ProgramDriver
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "mac-test-" & Guid.NewGuid().ToString("N"))
    Private m_objThread As Thread

    Public Sub New()
        ' Mono's file dialog starts on the desktop folder and stops to say so when there is none.
        Directory.CreateDirectory(Path.Combine(Environment.GetEnvironmentVariable("HOME"), "Desktop"))
        Directory.CreateDirectory(Folder)
        Environment.CurrentDirectory = Folder
    End Sub

    ''' <summary>Starts the program; returns the text of the trial message, answered No.</summary>
    Public Function Start() As String
        Launch()
        Return Answer("Trial Version", "No")
    End Function

    Public Sub Launch()
        m_objOtherForms = Application.OpenForms.Cast(Of Form).ToList()
        m_objThread = New Thread(Sub()
                                     Try
                                         GetType(frmMain).Assembly.EntryPoint.Invoke(Nothing, Nothing)
                                     Catch ex As TargetInvocationException
                                         ' Mono's message loop fails on a window closed while it loads.
                                         Console.WriteLine(ex.InnerException.Message)
                                     End Try
                                 End Sub)
        m_objThread.SetApartmentState(ApartmentState.STA)
        m_objThread.IsBackground = True
        m_objThread.Start()
    End Sub
    Private m_objOtherForms As List(Of Form)

    ''' <summary>This run's main window.</summary>
    Public ReadOnly Property MainForm As frmMain
        Get
            If m_objMainForm Is Nothing Then
                m_objMainForm = WaitFor(Function() Application.OpenForms.OfType(Of frmMain).FirstOrDefault(Function(f) Not m_objOtherForms.Contains(f)))
            End If
            Return m_objMainForm
        End Get
    End Property
    Private m_objMainForm As frmMain

    ''' <summary>Whether the program has ended, waiting a while for it.</summary>
    Public ReadOnly Property HasEnded As Boolean
        Get
            Return m_objThread.Join(15000)
        End Get
    End Property

    ''' <summary>Clicks a menu item; a dialog that it opens is answered afterwards.</summary>
    Public Sub Click(ByVal objItem As MenuItem)
        MainForm.BeginInvoke(New Action(AddressOf objItem.PerformClick))
    End Sub

    ''' <summary>Runs on the program's thread once it has handled what came before.</summary>
    Public Function Read(Of T)(ByVal objRead As Func(Of T)) As T
        Return CType(MainForm.Invoke(objRead), T)
    End Function

    ''' <summary>Does what a user does in the program's window.</summary>
    Public Sub Run(ByVal objAction As Action)
        MainForm.Invoke(objAction)
    End Sub

    ''' <summary>Waits for the message box with this caption, clicks a button and waits for it to close, returns its text.</summary>
    Public Function Answer(ByVal strCaption As String, ByVal strButton As String) As String
        Dim objBox As Form = WaitFor(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = strCaption AndAlso f.Visible AndAlso Not m_objOtherForms.Contains(f)))
        Dim objButton As Button = CType(MonoField(objBox, "buttons"), Button()).First(Function(b) b IsNot Nothing AndAlso b.Text = strButton)
        objBox.Invoke(New Action(AddressOf objButton.PerformClick))
        ' Mono clears Modal once the box's message loop has ended, so the program has gone on.
        WaitFor(Function() Not objBox.Modal)
        Return CStr(MonoField(objBox, "msgbox_text"))
    End Function

    ''' <summary>Opens a file with File > Open Media, as a user types its name in the dialog.</summary>
    Public Sub Open(ByVal strFileName As String)
        Click(MainForm.mnuOpen)
        ChooseFile(MainForm.objOpenFileDlg, strFileName)
        WaitFor(Function() Read(Function() MainForm.Text.EndsWith("[" & Path.GetFileName(strFileName) & "]")))
    End Sub

    Public Sub ChooseFile(ByVal objDialog As FileDialog, ByVal strFileName As String)
        ' Mono makes the dialog's form once, in its constructor.
        Dim objForm As Form = CType(MonoField(objDialog, "form"), Form)
        WaitFor(Function() objForm.Visible)
        objForm.Invoke(New Action(Sub()
                                      CType(MonoField(objDialog, "fileNameComboBox"), ComboBox).Text = strFileName
                                      CType(MonoField(objDialog, "openSaveButton"), Button).PerformClick()
                                  End Sub))
        ' Once the dialog's loop has ended, the program reads the chosen name before it takes another call.
        WaitFor(Function() Not objForm.Modal)
    End Sub

    ''' <summary>Marks a selection by typing the times into Start at and End at.</summary>
    Public Sub SetTimes(ByVal decStart As Decimal, ByVal decEnd As Decimal)
        Run(Sub()
                MainForm.nupdStartTime.Value = decStart
                MainForm.nupdEndTime.Value = decEnd
            End Sub)
    End Sub

    Public Shared Function WaitFor(Of T)(ByVal objFind As Func(Of T), Optional ByVal intSeconds As Integer = 20) As T
        Dim objWatch As Stopwatch = Stopwatch.StartNew()
        Do
            Try
                Dim objFound As T = objFind()
                If objFound IsNot Nothing AndAlso Not objFound.Equals(False) Then
                    Return objFound
                End If
            Catch ex As InvalidOperationException
                ' The list of open forms changed while it was read.
            End Try
            If objWatch.Elapsed.TotalSeconds > intSeconds Then
                Throw New TimeoutException("Waited in vain for " & objFind.Method.Name)
            End If
            Thread.Sleep(50)
        Loop
    End Function

    ''' <summary>Mono's message box and file dialog keep their parts in private fields.</summary>
    Private Shared Function MonoField(ByVal objOwner As Object, ByVal strName As String) As Object
        Dim objType As Type = objOwner.GetType()
        Do While objType.GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance) Is Nothing
            objType = objType.BaseType
        Loop
        Return objType.GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objOwner)
    End Function

    ''' <summary>Sets the registration settings of this run's configuration.</summary>
    Public Shared Sub SetRegistration(ByVal strMagicKey As String, ByVal strSerialNumber As String, ByVal strNoHardwareKeyCheck As String)
        Dim objConfig As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
        objConfig.AppSettings.Settings("MagicKey").Value = strMagicKey
        objConfig.AppSettings.Settings("SerialNumber").Value = strSerialNumber
        objConfig.AppSettings.Settings("NoHardwareKeyCheck").Value = strNoHardwareKeyCheck
        objConfig.Save()
        ConfigurationManager.RefreshSection("appSettings")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form leaves its play-time timer to the end of the process, which would run its Elapsed
        ' handler on the closed form while the tests go on.
        If m_objMainForm IsNot Nothing Then m_objMainForm.tmrPlayTime.Dispose()
        ' Closes what this run left open, its dialogs first.
        If m_objThread IsNot Nothing AndAlso m_objThread.IsAlive Then
            For Each objForm As Form In Application.OpenForms.Cast(Of Form).Except(m_objOtherForms).Reverse().ToList()
                objForm.BeginInvoke(New Action(AddressOf objForm.Close))
            Next
            m_objThread.Join(15000)
        End If
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(Folder, True)
    End Sub
End Class

''' <summary>Media files for the tests, made once by ffmpeg from a tone and a test picture.</summary>
Public Class Media
    Private Shared ReadOnly m_strFolder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "mac-test-media")).FullName

    Public Shared Function Make(ByVal strName As String, ByVal strArguments As String) As String
        Dim strFile As String = Path.Combine(m_strFolder, strName)
        If Not File.Exists(strFile) Then
            Dim objFfmpeg As Process = Process.Start(New ProcessStartInfo("ffmpeg", "-v error -nostdin -y " & strArguments & " """ & strFile & """") With {.UseShellExecute = False})
            objFfmpeg.WaitForExit()
            Assert.Equal(0, objFfmpeg.ExitCode)
        End If
        Return strFile
    End Function

    Public Shared Function Tone(ByVal intSeconds As Integer) As String
        Return "-f lavfi -i sine=frequency=440:duration=" & intSeconds
    End Function

    ''' <summary>What ffprobe reads of a file: "duration" and "bit_rate" of its format.</summary>
    Public Shared Function Probe(ByVal strFile As String, ByVal strEntry As String) As Double
        Dim objFfprobe As Process = Process.Start(New ProcessStartInfo("ffprobe", "-v error -show_entries format=" & strEntry & " -of csv=p=0 """ & strFile & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim strValue As String = objFfprobe.StandardOutput.ReadToEnd()
        objFfprobe.WaitForExit()
        Return Double.Parse(strValue, Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
