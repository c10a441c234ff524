''' <summary>
''' Drives the program through Sub Main and its dialog, in a folder of the test's own that holds
''' the RUU stand-in. One class, so that the tests take the module's values one after another.
''' </summary>
Public Class StartTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder, so the NBH files, the copied RUU.exe and RUU.log
    ''' never mix between tests.
    ''' </summary>
    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "KovskyAdvancedRUU.Tests." & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Main reads the stored language and the dialog saves it under this subkey of
    ''' HKEY_CURRENT_USER, not under the module's default key.
    ''' </summary>
    Private ReadOnly testKey As String = "Software\KovskyAdvancedRUU.Tests\" & Guid.NewGuid().ToString("N")
    ''' <summary>
    ''' These four fields are shared between RunStart and the DriveDialog tick handler, and RunStart
    ''' resets them on each run.
    ''' </summary>
    Private steps() As Action(Of frm_main)
    Private shown As Integer
    ''' <summary>
    ''' Each pass of Main's loop builds a new frm_main, so a form other than this one means the
    ''' dialog has shown again.
    ''' </summary>
    Private lastShown As frm_main
    ''' <summary>
    ''' An exception from a step is kept here and rethrown after Main returns, instead of escaping
    ''' from the timer's handler.
    ''' </summary>
    Private failure As Exception
    ''' <summary>Message boxes that appeared while the dialog showed; each one is closed.</summary>
    Private boxes As Integer = 0

    Public Sub New()
        IO.Directory.CreateDirectory(folder)
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RUU.exe"), IO.Path.Combine(folder, "RUU.exe"))
        currPath = folder
        rkAppKey = "HKEY_CURRENT_USER\" & testKey
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(folder, True)
        ' Passing False means a test that never saved a language does not throw because the key is
        ' missing.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(testKey, False)
    End Sub

    ''' <summary>
    ''' Runs Sub Main; each time its dialog shows, the next step drives it. A dialog that a step
    ''' leaves open is closed. Returns how many times the dialog showed.
    ''' </summary>
    Private Function RunStart(ByVal ParamArray dialogSteps() As Action(Of frm_main)) As Integer
        steps = dialogSteps
        shown = 0
        lastShown = Nothing
        failure = Nothing
        ' Mono runs no timer's Tick inside that timer's own Tick, so message boxes get a timer of their own
        Using ticker As New Windows.Forms.Timer With {.Interval = 50}, boxCloser As New Windows.Forms.Timer With {.Interval = 50}
            AddHandler ticker.Tick, AddressOf DriveDialog
            AddHandler boxCloser.Tick, AddressOf CloseBoxes
            ticker.Start()
            boxCloser.Start()
            ' Main blocks in ShowDialog, and both timers tick inside the dialog's message loop.
            ' While restartUtil stays true, Main shows the dialog again.
            Main()
        End Using
        If failure IsNot Nothing Then Throw failure
        ' For example, Task29 followed by Cancel shows the dialog twice and returns 2.
        Return shown
    End Function

    Private Sub DriveDialog(ByVal sender As Object, ByVal e As EventArgs)
        Dim frm As frm_main = Application.OpenForms.OfType(Of frm_main).FirstOrDefault()
        ' A form that is not yet visible, or was already driven, is left alone, so each showing
        ' gets at most one step.
        If frm Is Nothing OrElse frm Is lastShown OrElse Not frm.Visible Then Exit Sub
        lastShown = frm
        shown += 1
        Try
            ' After a failure, or once the steps run out, later dialogs get no step and are only
            ' closed.
            If failure Is Nothing And shown <= steps.Length Then steps(shown - 1)(frm)
        Catch ex As Exception
            failure = ex
        End Try
        ' A step that neither clicked Next nor Cancel leaves DialogResult at None. Closing the
        ' form then ends ShowDialog without OK, so Main stops looping.
        If frm.DialogResult = DialogResult.None Then frm.Close()
    End Sub

    Private Sub CloseBoxes(ByVal sender As Object, ByVal e As EventArgs)
        ' ToList takes a snapshot, because closing a form changes OpenForms during the loop. In
        ' the one-line If, both the count and the Close apply only to forms other than frm_main.
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf box IsNot frm_main Then boxes += 1 : box.Close()
        Next
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal frm As frm_main, ByVal name As String) As T
        ' The search goes through nested controls, such as those inside group boxes. An unknown
        ' name fails the step with an index error.
        Return DirectCast(frm.Controls.Find(name, True)(0), T)
    End Function

    Private Sub WriteRom(ByVal name As String)
        ' With the default 488-byte image and 65536-byte chunk, the file is a single block: 23 + 9
        ' + 488 + 4 = 524 bytes.
        WriteNbh(IO.Path.Combine(folder, name), HeaderImage("KOVS10000", "", "", "", {}))
    End Sub

    <Fact>
    Public Sub DialogOpensWithFilesRegularModeAndStoredLanguage()
        ' Writing b before a checks the sorting, and c.txt checks that only *.nbh files are
        ' listed.
        WriteRom("b.nbh")
        WriteRom("a.nbh")
        IO.File.WriteAllText(IO.Path.Combine(folder, "c.txt"), "")
        Microsoft.Win32.Registry.SetValue(rkAppKey, "L", 1)
        RunStart(
            Sub(frm)
                Dim cmbFile = Find(Of ComboBox)(frm, "cmbFile")
                Assert.Equal({"a.nbh", "b.nbh"}, cmbFile.Items.Cast(Of String))
                Assert.Equal(0, cmbFile.SelectedIndex)
                Assert.True(Find(Of RadioButton)(frm, "rbRegular").Checked)
                Assert.Equal("Далее", Find(Of Button)(frm, "btnNext").Text)
                Find(Of ComboBox)(frm, "cmbUILang").SelectedIndex = 0
                Assert.Equal("Next", Find(Of Button)(frm, "btnNext").Text)
            End Sub)
        ' Closing saved the language
        Assert.Equal(0, Microsoft.Win32.Registry.GetValue(rkAppKey, "L", Nothing))
    End Sub

    <Fact>
    Public Sub StoredLanguageOutOfRangeFallsBackToEnglish()
        ' Only 0 and 1 are stored languages, so 5 shows English, and closing the dialog stores 0.
        Microsoft.Win32.Registry.SetValue(rkAppKey, "L", 5)
        RunStart(Sub(frm) Assert.Equal("Select RUU option", Find(Of GroupBox)(frm, "gbOption").Text))
        Assert.Equal(0, Microsoft.Win32.Registry.GetValue(rkAppKey, "L", Nothing))
    End Sub

    <Fact>
    Public Sub ChoosingFileShowsItsDetailsAndBadFileClearsThem()
        ' The 70000-byte image splits into blocks of 65536 and 4464 bytes. The first block's
        ' length, 65536 / 1024, shows as 64 Kb. The other 30 section slots stay zero, yet the list
        ' holds only two rows.
        WriteNbh(IO.Path.Combine(folder, "a.nbh"), HeaderImage("KOVS10000", "HTC__001", "1.93.405.1", "WWE", {&H400, &H301}, 70000))
        ' Its first seven bytes are not the NBH signature, so Read throws, and the form reports
        ' this in one message box.
        IO.File.WriteAllText(IO.Path.Combine(folder, "b.nbh"), "not a ROM")
        RunStart(
            Sub(frm)
                Dim lvNbh = Find(Of ListView)(frm, "lvNbh")
                Assert.Equal("KOVS10000", Find(Of TextBox)(frm, "txtModelID").Text)
                Assert.Equal("HTC__001", Find(Of TextBox)(frm, "txtCID").Text)
                Assert.Equal("1.93.405.1", Find(Of TextBox)(frm, "txtVersion").Text)
                Assert.Equal("WWE", Find(Of TextBox)(frm, "txtLang").Text)
                Assert.Equal("64 Kb", Find(Of TextBox)(frm, "txtDataChunk").Text)
                Assert.Equal(2, lvNbh.Items.Count)
                Assert.Equal("0x0400", lvNbh.Items(0).Text)
                Assert.Equal("OS", lvNbh.Items(0).SubItems(1).Text)

                Find(Of ComboBox)(frm, "cmbFile").SelectedIndex = 1
                ' The box shows modally inside the selection change, and the separate boxCloser
                ' timer has closed it by the time the assignment returns.
                Assert.Equal(1, boxes)
                Assert.Equal("", Find(Of TextBox)(frm, "txtModelID").Text)
                Assert.Equal("", Find(Of TextBox)(frm, "txtDataChunk").Text)
                Assert.Empty(lvNbh.Items)
            End Sub)
    End Sub

    <Fact>
    Public Sub Task29HidesFileControlsAndTicksRestart()
        RunStart(
            Sub(frm)
                Dim chkRestart = Find(Of CheckBox)(frm, "chkRestart")
                Find(Of RadioButton)(frm, "rbTask29").Checked = True
                Assert.False(Find(Of ComboBox)(frm, "cmbFile").Visible Or Find(Of GroupBox)(frm, "gbNbh").Visible)
                Assert.True(chkRestart.Checked And chkRestart.Enabled)

                Find(Of RadioButton)(frm, "rbCustom").Checked = True
                Assert.True(Find(Of ComboBox)(frm, "cmbFile").Visible)
                Assert.False(chkRestart.Checked Or chkRestart.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub NextAndCancelHandBackTheChoice()
        ' With no NBH file, Next in Regular mode prompts and the dialog stays open
        Assert.Equal(2, RunStart(
            Sub(frm)
                Find(Of Button)(frm, "btnNext").PerformClick()
                Assert.Equal(1, boxes)
                Assert.Equal(0, frm.ruuAction)
                Assert.True(frm.Visible)
                ' Task29 passes no file, so it is accepted with no NBH present.
                Find(Of RadioButton)(frm, "rbTask29").Checked = True
                Find(Of Button)(frm, "btnNext").PerformClick()
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                Assert.Equal(4, frm.ruuAction)
                Assert.True(restartUtil)
            End Sub,
            Sub(frm)
                ' This is the second dialog, shown because Task29 set restartUtil.
                Find(Of Button)(frm, "btnCancel").PerformClick()
                Assert.Equal(DialogResult.Cancel, frm.DialogResult)
                Assert.False(restartUtil)
            End Sub))

        WriteRom("a.nbh")
        RunStart(
            Sub(frm)
                Find(Of RadioButton)(frm, "rbCustom").Checked = True
                Find(Of Button)(frm, "btnNext").PerformClick()
            End Sub)
        ' lastShown still holds the closed form, so its choice can be read after Main returns.
        Assert.Equal(DialogResult.OK, lastShown.DialogResult)
        Assert.Equal(2, lastShown.ruuAction)
        Assert.Equal("a.nbh", lastShown.ruuRomFileName)
        Assert.False(restartUtil)
    End Sub

    <Fact>
    Public Sub StartHandsChoiceToRuuAndStartsOverAfterTask29()
        Dim nbhPath As String = IO.Path.Combine(folder, "b.nbh")
        WriteRom("a.nbh")
        WriteRom("b.nbh")
        Assert.Equal(1, RunStart(
            Sub(frm)
                Find(Of ComboBox)(frm, "cmbFile").SelectedIndex = 1
                Find(Of Button)(frm, "btnNext").PerformClick()
            End Sub))
        Dim ruuLog As String = IO.Path.Combine(folder, "RUU.log")
        Assert.Equal({"Regular " & nbhPath & " (" & New IO.FileInfo(nbhPath).Length & " bytes)"}, IO.File.ReadAllLines(ruuLog))

        ' The second dialog has no step, so DriveDialog closes it, Main stops and the count is 2.
        Assert.Equal(2, RunStart(
            Sub(frm)
                Find(Of RadioButton)(frm, "rbTask29").Checked = True
                Find(Of Button)(frm, "btnNext").PerformClick()
            End Sub))
        Assert.Equal("Task29", IO.File.ReadAllLines(ruuLog).Last())
    End Sub

End Class
