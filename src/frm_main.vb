''' <summary>
''' A start-up dialog that lets the user choose one of four update modes and an NBH file, shows
''' header details parsed from the chosen file, and switches its captions between English and
''' Russian. The caller passes in the list of file names and reads the result from ruuAction,
''' ruuRomFileName, the shared restartUtil flag and DialogResult after the form closes. The
''' constructor captures both caption sets from each control's Text and Tag. Load then sets initial
''' selections, which fire the change handlers that parse the first file and apply the stored
''' language. currUILang is shared with the rest of the program and written back on every close.
''' </summary>
Friend Class frm_main

    ' Editor options
    Friend ruuAction As Integer = 0
    ''' <summary>
    ''' Filled with the combo item exactly as listed, not combined with currPath as
    ''' cmbFile_SelectedIndexChanged does, and left unchanged when Task 29 is chosen.
    ''' </summary>
    Friend ruuRomFileName As String = ""

    ''' <summary>
    ''' Stays empty until applyLanguage runs; btnNext_Click shows it when there is no file to
    ''' choose.
    ''' </summary>
    Private selFilePrompt As String = ""

    ' English
    Private engLblHeader As String = ""
    Private engGbOption As String = ""
    Private engRbRegular As String = ""
    Private engRbCustom As String = ""
    Private engRbSspl As String = ""
    Private engRbTask29 As String = ""
    Private engChkRestart As String = ""
    Private engLblSelectFile As String = ""
    Private engLblModified As String = ""
    Private engLblModelID As String = ""
    Private engLblVersion As String = ""
    Private engLblLang As String = ""
    Private engLblDataChunk As String = ""
    Private engClnCode As String = ""
    Private engClnSection As String = ""
    Private engBtnNext As String = ""
    Private engBtnCancel As String = ""
    Private engLblUILang As String = ""
    ''' <summary>
    ''' This is the only English string with a literal value; the others are copied from the
    ''' designer captions in the constructor.
    ''' </summary>
    Private engSelFile As String = "Please select NBH file or perform Task 29"

    ' Russian
    Private rusLblHeader As String = ""
    Private rusGbOption As String = ""
    Private rusRbRegular As String = ""
    Private rusRbCustom As String = ""
    Private rusRbSspl As String = ""
    Private rusRbTask29 As String = ""
    Private rusChkRestart As String = ""
    Private rusLblSelectFile As String = ""
    Private rusLblModified As String = ""
    Private rusLblModelID As String = ""
    Private rusLblVersion As String = ""
    Private rusLblLang As String = ""
    Private rusLblDataChunk As String = ""
    Private rusClnCode As String = ""
    Private rusClnSection As String = ""
    Private rusBtnNext As String = ""
    Private rusBtnCancel As String = ""
    Private rusLblUILang As String = ""
    ''' <summary>
    ''' The other Russian strings are read from each control's Tag property in the constructor.
    ''' </summary>
    Private rusSelFile As String = "Выберите файл NBH или режим Task 29"

    ''' <summary>
    ''' InitializeComponent must run before the captures below, because the controls and their Text
    ''' and Tag values do not exist until it has run; items are added here so Load can select the
    ''' first one.
    ''' </summary>
    Friend Sub New(ByVal nbhList As List(Of String))

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        For Each nbhFile As String In nbhList
            cmbFile.Items.Add(nbhFile)
        Next

        ' Get default text
        ' English
        engLblHeader = lblHeader.Text
        engGbOption = gbOption.Text
        engRbRegular = rbRegular.Text
        engRbCustom = rbCustom.Text
        engRbSspl = rbSSPL.Text
        engRbTask29 = rbTask29.Text
        engChkRestart = chkRestart.Text
        engLblSelectFile = lblFile.Text
        engLblModified = lblModified.Text
        engLblModelID = lblModelID.Text
        engLblVersion = lblVersion.Text
        engLblLang = lblLang.Text
        engLblDataChunk = lblDataChunk.Text
        engClnCode = clnCode.Text
        engClnSection = clnSection.Text
        engBtnNext = btnNext.Text
        engBtnCancel = btnCancel.Text
        engLblUILang = lblUILang.Text
        
        ' Russian
        rusLblHeader = lblHeader.Tag
        ' Tag is an Object, so these lines rely on implicit conversion to String.
        rusGbOption = gbOption.Tag
        rusRbRegular = rbRegular.Tag
        rusRbCustom = rbCustom.Tag
        rusRbSspl = rbSSPL.Tag
        rusRbTask29 = rbTask29.Tag
        rusChkRestart = chkRestart.Tag
        rusLblSelectFile = lblFile.Tag
        rusLblModified = lblModified.Tag
        rusLblModelID = lblModelID.Tag
        rusLblVersion = lblVersion.Tag
        rusLblLang = lblLang.Tag
        rusLblDataChunk = lblDataChunk.Tag
        rusClnCode = clnCode.Tag
        rusClnSection = clnSection.Tag
        rusBtnNext = btnNext.Tag
        rusBtnCancel = btnCancel.Tag
        rusLblUILang = lblUILang.Tag

    End Sub

    ''' <summary>
    ''' Only 0 selects English; any other value, not just 1, selects Russian.
    ''' </summary>
    Private Sub applyLanguage(ByVal langId As Integer)

        If langId = 0 Then
            ' English
            lblHeader.Text = engLblHeader
            gbOption.Text = engGbOption
            rbRegular.Text = engRbRegular
            rbCustom.Text = engRbCustom
            rbSSPL.Text = engRbSspl
            rbTask29.Text = engRbTask29
            chkRestart.Text = engChkRestart
            lblFile.Text = engLblSelectFile
            lblModified.Text = engLblModified
            lblModelID.Text = engLblModelID
            lblVersion.Text = engLblVersion
            lblLang.Text = engLblLang
            lblDataChunk.Text = engLblDataChunk
            clnCode.Text = engClnCode
            clnSection.Text = engClnSection
            btnNext.Text = engBtnNext
            btnCancel.Text = engBtnCancel
            lblUILang.Text = engLblUILang
            selFilePrompt = engSelFile
        Else
            ' Russian
            lblHeader.Text = rusLblHeader
            gbOption.Text = rusGbOption
            rbRegular.Text = rusRbRegular
            rbCustom.Text = rusRbCustom
            rbSSPL.Text = rusRbSspl
            rbTask29.Text = rusRbTask29
            chkRestart.Text = rusChkRestart
            lblFile.Text = rusLblSelectFile
            lblModified.Text = rusLblModified
            lblModelID.Text = rusLblModelID
            lblVersion.Text = rusLblVersion
            lblLang.Text = rusLblLang
            lblDataChunk.Text = rusLblDataChunk
            clnCode.Text = rusClnCode
            clnSection.Text = rusClnSection
            btnNext.Text = rusBtnNext
            btnCancel.Text = rusBtnCancel
            lblUILang.Text = rusLblUILang
            selFilePrompt = rusSelFile
        End If

    End Sub

    ''' <summary>
    ''' Each assignment below raises a change event: checking rbRegular runs the shared radio
    ''' handler, selecting file 0 parses that file, and setting cmbUILang's index applies the
    ''' captions.
    ''' </summary>
    Private Sub frm_main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pbPDA.Image = My.Resources.picModelIDReg
        rbRegular.Checked = True
        If cmbFile.Items.Count > 0 Then
            cmbFile.SelectedIndex = 0
        End If
        gbNbh.Enabled = cmbFile.Items.Count > 0
        ' A stored value outside 0 to 1, such as 5 from a damaged registry entry, falls back to
        ' English.
        If currUILang >= 0 And currUILang < 2 Then
            ' User language is found - assign it
            cmbUILang.SelectedIndex = currUILang
        Else
            ' Language is corrupted - reset to default
            currUILang = 0
            cmbUILang.SelectedIndex = 0
        End If
    End Sub

    Private Sub frm_main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The button is focused in Shown rather than Load, because Focus has no effect while the
        ' form is not yet visible.
        btnCancel.Focus()
    End Sub

    ''' <summary>
    ''' This runs on every close, whether by Next, Cancel or the window's close box, so the chosen
    ''' language is saved either way.
    ''' </summary>
    Private Sub frm_main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Update system registry
        Microsoft.Win32.Registry.SetValue(rkAppKey, "L", currUILang)
    End Sub

    ''' <summary>
    ''' One handler serves all four radio buttons; it runs for the button being unchecked as well as
    ''' the one being checked.
    ''' </summary>
    Private Sub rbTask29_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTask29.CheckedChanged, rbCustom.CheckedChanged, rbRegular.CheckedChanged, rbSSPL.CheckedChanged
        
        ' When Task 29 is on, the file controls are hidden and restart is forced on and locked.
        ' Leaving Task 29 unlocks the restart box and also unchecks it.
        If sender.Equals(rbTask29) Then
            ' Sender is rbTask29
            Dim rbVis As Boolean = Not rbTask29.Checked
            lblFile.Visible = rbVis
            cmbFile.Visible = rbVis
            gbNbh.Visible = rbVis
            chkRestart.Checked = Not rbVis
            chkRestart.Enabled = Not rbVis
        End If

        ' SSPL has no branch here, so the picture keeps whatever image was last set.
        If rbRegular.Checked Then
            pbPDA.Image = My.Resources.picModelIDReg
        ElseIf rbCustom.Checked Then
            pbPDA.Image = My.Resources.picModelIDCust
        ElseIf rbTask29.Checked Then
            pbPDA.Image = My.Resources.picModelIDTask29
        End If

    End Sub

    ''' <summary>
    ''' Index -1, reached when the selection is cleared, is ignored so the fields keep their last
    ''' values.
    ''' </summary>
    Private Sub cmbFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFile.SelectedIndexChanged
        
        ' Check if user selected no file
        If cmbFile.SelectedIndex < 0 Then
            ' No file is selected
            Exit Sub
        End If
        
        ' Get selected file name
        Dim selectedNbhFile As String = IO.Path.Combine(currPath, cmbFile.SelectedItem)
        Dim nbhFile As NBHRomClass
        Try
            ' Get last write time. This date is set before parsing, and the catch block does not
            ' clear it. A file that fails to parse still shows its modified date.
            txtModified.Text = IO.File.GetLastWriteTime(selectedNbhFile).ToShortDateString

            ' Parse the selected NBH file
            nbhFile = NBHRomClass.Read(selectedNbhFile)
            txtCID.Text = nbhFile.CID
            txtModelID.Text = nbhFile.DeviceName
            txtVersion.Text = nbhFile.Version
            txtLang.Text = nbhFile.LangID
            ' Integer division truncates, so 65536 shows as "64 Kb" and 1500 as "1 Kb".
            txtDataChunk.Text = (nbhFile.chunkDataDefault \ 1024) & " Kb"

            lvNbh.Items.Clear()
            Dim newItem As ListViewItem
            ' Rows are added in order until the first section type equal to zero, which ends the
            ' list even if later entries are non-zero.
            For sections As Integer = 0 To nbhFile.SectionTypes.Length - 1
                If nbhFile.SectionType(sections) = 0 Then Exit For

                ' The type is shown as four hex digits, so 0x200 is listed as "0x0200".
                newItem = New ListViewItem(String.Format("0x{0:X4}", nbhFile.SectionType(sections)))
                newItem.SubItems.Add(nbhFile.SectionTypeText(sections))
                lvNbh.Items.Add(newItem)
            Next

            ' Dispose NBH file
            nbhFile = Nothing

        Catch ex As Exception
            ' Reset NBH fields
            txtCID.Text = ""
            txtModelID.Text = ""
            txtVersion.Text = ""
            txtLang.Text = ""
            txtDataChunk.Text = ""
            lvNbh.Items.Clear()
            
            ' Display an error
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        
            ' Dispose NBH file
            nbhFile = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' The captions are applied before currUILang is updated, and the new value is saved to the
    ''' registry when the form closes.
    ''' </summary>
    Private Sub cmbUILang_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUILang.SelectedIndexChanged
        
        ' Check if user selected no language
        If cmbUILang.SelectedIndex < 0 Then
            ' No language is selected
            Exit Sub
        End If

        applyLanguage(cmbUILang.SelectedIndex)
        currUILang = cmbUILang.SelectedIndex
    End Sub

    ''' <summary>
    ''' Modes 1 to 3 need a file and mode 4 (Task 29) does not; the mode numbers follow the order of
    ''' the radio checks below.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        ' Check which type of RUU is selected
        If rbRegular.Checked Then
            ruuAction = 1
        ElseIf rbCustom.Checked Then
            ruuAction = 2
        ElseIf rbSSPL.Checked Then
            ruuAction = 3
        ElseIf rbTask29.Checked Then
            ruuAction = 4
        Else
            ' Should never reach this
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        ' Check if user selected no file
        If ruuAction < 4 And cmbFile.Items.Count = 0 Then
            ' Only an empty list is checked, not the selection, because Load already selects the
            ' first item whenever any exist. ruuAction is reset to 0 and the form stays open.
            MessageBox.Show(selFilePrompt, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ruuAction = 0
            Exit Sub
        End If
        
        ' Get NBH file name
        If ruuAction < 4 Then ruuRomFileName = cmbFile.SelectedItem
        
        ' Get restart option
        restartUtil = chkRestart.Checked

        ' restartUtil is written only after validation passes, so a rejected click leaves it
        ' unchanged.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Cancel also clears restartUtil, so a cancelled dialog never asks for a restart.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        restartUtil = False
        Me.Close()
    End Sub

End Class
