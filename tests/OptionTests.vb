Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports AppResources = SMSampleApplication.My.Resources.Resources
Imports AppSettings = SMSampleApplication.My.MySettings

''' <summary>
''' Options (language, self-calibration check), the version dialog, the PDF manual. Each test puts
''' back the stored language and check, saved, and the thread's cultures.
''' </summary>
Public Class OptionTests
    Implements IDisposable

    ''' <summary>
    ''' The fields capture the stored language, the check and both cultures when the test object is
    ''' created. xUnit disposes each test's instance, and Dispose restores them.
    ''' </summary>
    Private ReadOnly m_Language As String = AppSettings.Default.Language
    Private ReadOnly m_Check As Boolean = AppSettings.Default.Cbx_Settig
    Private ReadOnly m_Culture As CultureInfo = Thread.CurrentThread.CurrentCulture
    Private ReadOnly m_UICulture As CultureInfo = Thread.CurrentThread.CurrentUICulture

    Public Sub New()
        Variable.defaultlang = "en-US"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        AppSettings.Default.Language = m_Language
        AppSettings.Default.Cbx_Settig = m_Check
        ' Saving writes the restored values back to the store, because some tests call Reload,
        ' which reads the store.
        AppSettings.Default.Save()
        ' Keeps the in-memory self-calibration flag equal to the restored setting.
        Variable.flag_SELF_CALIBRATION_Check = m_Check
        Variable.defaultlang = "en-US"
        Thread.CurrentThread.CurrentCulture = m_Culture
        Thread.CurrentThread.CurrentUICulture = m_UICulture
    End Sub

    Private Shared Function Text(ByVal name As String, ByVal culture As String) As String
        ' Looks up a resource in the named culture, not the thread's UI culture, so expected texts
        ' do not depend on the language in force.
        Return AppResources.ResourceManager.GetString(name, CultureInfo.GetCultureInfo(culture))
    End Function

    ''' <summary>
    ''' Tool > Option on the main window, choosing in the dialog once it is shown and pressing OK.
    ''' </summary>
    Private Shared Sub ChooseOption(ByVal main As Form_Main, ByVal choose As Action(Of Form_Option))
        ' The handler is attached before the menu click because the dialog is shown during that
        ' click. It makes the choice, then presses OK.
        Dim opt As Form_Option = Forms.Form_Option
        AddHandler opt.Shown, Sub()
                                  choose(opt)
                                  opt.Btn_Option_OK.PerformClick()
                              End Sub
        main.OptionToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub OkWithAnotherLanguageIsAnnouncedAndStored_TheNextStartUsesIt()
        ' Starts from English so that choosing Japanese is a real change.
        AppSettings.Default.Language = "en-US"
        Using boxes As New MessageBoxes(DialogResult.OK), main As New Form_Main()
            main.Show()
            ChooseOption(main, Sub(o) o.Rbtn_Lang_ja.Checked = True)
            ' The change is announced in English, the language in force when OK was pressed, and
            ' it is the only message.
            Assert.Equal({Text("LangChange", "en-US")}, boxes.Texts)
        End Using
        ' Reload re-reads the store, which proves that OK saved the language and did not only
        ' change it in memory.
        AppSettings.Default.Reload()
        Assert.Equal("ja-JP", AppSettings.Default.Language)
        ' A new main window applies the stored Japanese, so resource texts resolve to Japanese.
        ' The NotEqual check rules out the two languages sharing the text.
        Using main As New Form_Main()
            main.Show()
            Assert.Equal(Text("ConnectErr1", "ja-JP"), AppResources.ConnectErr1)
            Assert.NotEqual(Text("ConnectErr1", "en-US"), AppResources.ConnectErr1)
        End Using
    End Sub

    <Fact>
    Public Sub Option_ShowsTheStoredLanguage_CancelOrTheSameLanguageStoresNoChange()
        ' With Japanese stored, the dialog opens on Japanese. Choosing English and then pressing
        ' Cancel must leave the setting unchanged.
        AppSettings.Default.Language = "ja-JP"
        Using boxes As New MessageBoxes(DialogResult.OK)
            Using f As New Form_Option()
                f.Show()
                Assert.True(f.Rbtn_Lang_ja.Checked)
                f.Rbtn_Lang_en.Checked = True
                f.Btn_Option_Cancel.PerformClick()
            End Using
            Assert.Equal("ja-JP", AppSettings.Default.Language)
            Using f As New Form_Option()
                f.Show()
                ' OK with the stored language unchanged must show no message.
                f.Btn_Option_OK.PerformClick()
            End Using
            Assert.Empty(boxes.Texts)
            ' A stored language the dialog does not offer is shown as Auto.
            AppSettings.Default.Language = "de-DE"
            Using f As New Form_Option()
                f.Show()
                Assert.True(f.Rbtn_Lang_auto.Checked)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SelfCalibrationCheckDecidesWhetherStartAsks_NoKeepsItOn_YesTurnsItOff()
        Using inst As New InstrumentPort(), boxes As New MessageBoxes(DialogResult.No), main As New Form_Main()
            Assert.True(SerialPort_Open(inst.PortName, 9600))
            Try
                main.Show()
                Forms.Form_Main.Rbtn_RS.Checked = True
                Variable.flag_Connection = True
                Dim question As String = AppResources.SelfCalibration_OFF_Question
                Dim cal As String = ""
                ' Opens the measurement window, sets the instrument's self-calibration on and
                ' presses Start with no output chosen, so that the run stops at once.
                Dim start As Func(Of Boolean) =
                    Function()
                        ' Clears earlier messages, then reports whether Start asked the
                        ' self-calibration question.
                        boxes.Texts.Clear()
                        Forms.Form_MEAS.Show()
                        Forms.Form_MEAS.SetCALibration(1)
                        Forms.Form_MEAS.Rbtn_csv.Checked = False
                        Forms.Form_MEAS.Btn_Start.PerformClick()
                        Return boxes.Texts.Any(Function(t) t.Contains(question))
                    End Function

                ' With the check on, Start asks. Answering No leaves the instrument's calibration
                ' ON; answering Yes turns it OFF.
                ChooseOption(main, Sub(o) o.Cbx_Settig.Checked = True)
                Assert.True(start())
                Assert.True(Forms.Form_MEAS.GetCALibration(cal))
                Assert.Equal("ON", cal)
                boxes.Answer = DialogResult.Yes
                Assert.True(start())
                Forms.Form_MEAS.GetCALibration(cal)
                Assert.Equal("OFF", cal)
                ' The window is closed and disposed, so the next start works on a fresh
                ' measurement window.
                Forms.Form_MEAS.Close()
                Forms.Form_MEAS.Dispose()

                ' With the check turned off, the stored setting is False and Start does not ask,
                ' so the calibration that start set ON stays ON.
                ChooseOption(main, Sub(o) o.Cbx_Settig.Checked = False)
                Assert.False(AppSettings.Default.Cbx_Settig)
                Assert.False(start())
                Forms.Form_MEAS.GetCALibration(cal)
                Assert.Equal("ON", cal)
            Finally
                ' The Finally block disposes the measurement and chart windows and closes the
                ' port, even after a failed assertion.
                Forms.Form_MEAS.Close()
                Forms.Form_MEAS.Dispose()
                Forms.Form_Chart.Dispose()
                SerialPort_Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub VersionShowsTheProgramVersionAndCopyright()
        Dim shown As String() = Nothing
        Using main As New Form_Main()
            main.Show()
            Dim ver As Form_Version = Forms.Form_Version
            ' Captures both labels while the dialog is shown, then closes it with OK so the menu
            ' click returns.
            AddHandler ver.Shown, Sub()
                                      shown = {ver.Lbl_Ver.Text, ver.Lbl_copyright.Text}
                                      ver.Btn_OK.PerformClick()
                                  End Sub
            main.VersionToolStripMenuItem.PerformClick()
        End Using
        Dim program As Assembly = GetType(Form_Version).Assembly
        Assert.Matches("^Version \d+\.\d+\.\d+\.\d+$", shown(0))
        Assert.Equal("Version " & program.GetName().Version.ToString(), shown(0))
        Assert.StartsWith("Copyright", shown(1))
        Assert.Equal(program.GetCustomAttribute(Of AssemblyCopyrightAttribute)().Copyright, shown(1))
    End Sub

    ''' <summary>
    ''' Both manuals beside the executable (tests/run.sh runs a copy of the runner in a folder of the
    ''' tests' own) are small executable scripts that write their own name: Mono's shell start runs
    ''' an executable file, so the name shows which manual the program chose.
    ''' </summary>
    <Fact>
    Public Sub PdfManualOpensTheManualOfTheLanguage_AMissingFileGivesTheError()
        ' Both manuals are looked for in a Resource folder beside the executable, which the test
        ' creates and removes.
        Dim folder As String = Path.Combine(Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath), "Resource")
        Dim opened As String = Path.Combine(folder, "opened")
        Dim manuals As String() = {Path.Combine(folder, "SM_Sample_Application_Manual_JA.pdf"), Path.Combine(folder, "SM_Sample_Application_Manual_EN.pdf")}
        Directory.CreateDirectory(folder)
        Try
            ' Each case gives the stored language, the effective default language, and the
            ' expected manual. AUTO with de-DE falls back to the English manual.
            For Each c In {({"ja-JP", "ja-JP"}, "JA"), ({"en-US", "en-US"}, "EN"), ({"AUTO", "de-DE"}, "EN")}
                AppSettings.Default.Language = c.Item1(0)
                Variable.defaultlang = c.Item1(1)
                For Each m In manuals
                    ' The two letters before ".pdf" are the manual's language. For "..._JA.pdf",
                    ' the last six characters are "JA.pdf" and the first two of those are "JA".
                    ' The script writes them to the opened file.
                    File.WriteAllText(m, "#!/bin/sh" & vbLf & "echo " & m.Substring(m.Length - 6, 2) & " > '" & opened & "'" & vbLf)
                    ' chmod makes each script executable, and the call waits until permissions are
                    ' set.
                    Process.Start("chmod", "+x """ & m & """").WaitForExit()
                Next
                Using boxes As New MessageBoxes(DialogResult.OK), main As New Form_Main()
                    main.Show()
                    main.PDFManualToolStripMenuItem.PerformClick()
                    Dim sw As Stopwatch = Stopwatch.StartNew()
                    ' Waits up to 5 s for the script, which runs in its own process, to write a
                    ' non-empty file. AndAlso binds tighter than OrElse, so the timeout alone also
                    ' ends the wait.
                    Do Until File.Exists(opened) AndAlso File.ReadAllText(opened) <> "" OrElse sw.ElapsedMilliseconds > 5000
                        Thread.Sleep(20)
                    Loop
                    Assert.Equal(c.Item2, File.ReadAllText(opened).Trim())
                    File.Delete(opened)
                    ' With both manuals deleted, a second click must give only the missing-file
                    ' error, in the effective language.
                    Array.ForEach(manuals, AddressOf File.Delete)
                    main.PDFManualToolStripMenuItem.PerformClick()
                    Assert.Equal({Text("MsgPdfManualExistError", c.Item1(1))}, boxes.Texts)
                End Using
            Next
        Finally
            ' Removes the whole folder even when an assertion fails.
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
