<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_main
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_main))
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.lblModified = New System.Windows.Forms.Label()
        Me.lblDataChunk = New System.Windows.Forms.Label()
        Me.lblLang = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblCID = New System.Windows.Forms.Label()
        Me.lblModelID = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbOption = New System.Windows.Forms.GroupBox()
        Me.chkRestart = New System.Windows.Forms.CheckBox()
        Me.rbSSPL = New System.Windows.Forms.RadioButton()
        Me.rbTask29 = New System.Windows.Forms.RadioButton()
        Me.rbCustom = New System.Windows.Forms.RadioButton()
        Me.rbRegular = New System.Windows.Forms.RadioButton()
        Me.cmbFile = New System.Windows.Forms.ComboBox()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.gbNbh = New System.Windows.Forms.GroupBox()
        Me.txtModified = New System.Windows.Forms.TextBox()
        Me.lvNbh = New System.Windows.Forms.ListView()
        Me.clnCode = New System.Windows.Forms.ColumnHeader()
        Me.clnSection = New System.Windows.Forms.ColumnHeader()
        Me.txtDataChunk = New System.Windows.Forms.TextBox()
        Me.txtLang = New System.Windows.Forms.TextBox()
        Me.txtVersion = New System.Windows.Forms.TextBox()
        Me.txtCID = New System.Windows.Forms.TextBox()
        Me.txtModelID = New System.Windows.Forms.TextBox()
        Me.lblAbout = New System.Windows.Forms.Label()
        Me.cmbUILang = New System.Windows.Forms.ComboBox()
        Me.lblUILang = New System.Windows.Forms.Label()
        Me.pbPDA = New System.Windows.Forms.PictureBox()
        Me.gbOption.SuspendLayout()
        Me.gbNbh.SuspendLayout()
        CType(Me.pbPDA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblHeader
        '
        Me.lblHeader.AutoSize = True
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(235, 12)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(420, 16)
        Me.lblHeader.TabIndex = 2
        Me.lblHeader.Tag = "Вас приветствует мастер обновления ROM для HTC Kovsky"
        Me.lblHeader.Text = "Welcome to the advanced ROM Update Utility for the HTC Kovsky"
        '
        'lblModified
        '
        Me.lblModified.AutoSize = True
        Me.lblModified.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblModified.Location = New System.Drawing.Point(7, 14)
        Me.lblModified.Name = "lblModified"
        Me.lblModified.Size = New System.Drawing.Size(47, 13)
        Me.lblModified.TabIndex = 60
        Me.lblModified.Tag = "Изменён"
        Me.lblModified.Text = "Modified"
        '
        'lblDataChunk
        '
        Me.lblDataChunk.AutoSize = True
        Me.lblDataChunk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDataChunk.Location = New System.Drawing.Point(7, 143)
        Me.lblDataChunk.Name = "lblDataChunk"
        Me.lblDataChunk.Size = New System.Drawing.Size(63, 13)
        Me.lblDataChunk.TabIndex = 57
        Me.lblDataChunk.Tag = "Блок данных"
        Me.lblDataChunk.Text = "Data chunk"
        '
        'lblLang
        '
        Me.lblLang.AutoSize = True
        Me.lblLang.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblLang.Location = New System.Drawing.Point(7, 118)
        Me.lblLang.Name = "lblLang"
        Me.lblLang.Size = New System.Drawing.Size(31, 13)
        Me.lblLang.TabIndex = 55
        Me.lblLang.Tag = "Язык"
        Me.lblLang.Text = "Lang"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblVersion.Location = New System.Drawing.Point(7, 91)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(42, 13)
        Me.lblVersion.TabIndex = 53
        Me.lblVersion.Tag = "Версия"
        Me.lblVersion.Text = "Version"
        '
        'lblCID
        '
        Me.lblCID.AutoSize = True
        Me.lblCID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblCID.Location = New System.Drawing.Point(7, 66)
        Me.lblCID.Name = "lblCID"
        Me.lblCID.Size = New System.Drawing.Size(25, 13)
        Me.lblCID.TabIndex = 51
        Me.lblCID.Text = "CID"
        '
        'lblModelID
        '
        Me.lblModelID.AutoSize = True
        Me.lblModelID.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblModelID.Location = New System.Drawing.Point(7, 40)
        Me.lblModelID.Name = "lblModelID"
        Me.lblModelID.Size = New System.Drawing.Size(50, 13)
        Me.lblModelID.TabIndex = 49
        Me.lblModelID.Tag = "Модель"
        Me.lblModelID.Text = "Model ID"
        '
        'btnNext
        '
        Me.btnNext.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnNext.Location = New System.Drawing.Point(478, 374)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(88, 26)
        Me.btnNext.TabIndex = 0
        Me.btnNext.Tag = "Далее"
        Me.btnNext.Text = "Next"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(569, 374)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 26)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = "Отмена"
        Me.btnCancel.Text = "Cancel"
        '
        'gbOption
        '
        Me.gbOption.Controls.Add(Me.chkRestart)
        Me.gbOption.Controls.Add(Me.rbTask29)
        Me.gbOption.Controls.Add(Me.rbCustom)
        Me.gbOption.Controls.Add(Me.rbRegular)
        Me.gbOption.Location = New System.Drawing.Point(233, 32)
        Me.gbOption.Name = "gbOption"
        Me.gbOption.Size = New System.Drawing.Size(430, 116)
        Me.gbOption.TabIndex = 3
        Me.gbOption.TabStop = False
        Me.gbOption.Tag = "Выберите режим обновления"
        Me.gbOption.Text = "Select RUU option"
        '
        'chkRestart
        '
        Me.chkRestart.AutoSize = True
        Me.chkRestart.Enabled = False
        Me.chkRestart.Location = New System.Drawing.Point(192, 89)
        Me.chkRestart.Name = "chkRestart"
        Me.chkRestart.Size = New System.Drawing.Size(209, 17)
        Me.chkRestart.TabIndex = 4
        Me.chkRestart.Tag = "Рестарт утилиты по окончании Task 29"
        Me.chkRestart.Text = "Restart utility when Task 29 completed"
        Me.chkRestart.UseVisualStyleBackColor = True
        '
        'rbSSPL
        '
        Me.rbSSPL.AutoSize = True
        Me.rbSSPL.Enabled = False
        Me.rbSSPL.Location = New System.Drawing.Point(270, 354)
        Me.rbSSPL.Margin = New System.Windows.Forms.Padding(0)
        Me.rbSSPL.Name = "rbSSPL"
        Me.rbSSPL.Size = New System.Drawing.Size(364, 17)
        Me.rbSSPL.TabIndex = 2
        Me.rbSSPL.TabStop = True
        Me.rbSSPL.Tag = "SSPL для прошивки OS или Splash - не рекомендуется при наличии HSPL"
        Me.rbSSPL.Text = "Use SSPL to flash OS or Splash - not recommended with installed HSPL"
        Me.rbSSPL.UseVisualStyleBackColor = True
        Me.rbSSPL.Visible = False
        '
        'rbTask29
        '
        Me.rbTask29.AutoSize = True
        Me.rbTask29.Location = New System.Drawing.Point(9, 88)
        Me.rbTask29.Margin = New System.Windows.Forms.Padding(0)
        Me.rbTask29.Name = "rbTask29"
        Me.rbTask29.Size = New System.Drawing.Size(125, 17)
        Me.rbTask29.TabIndex = 3
        Me.rbTask29.TabStop = True
        Me.rbTask29.Tag = "Выполнить только Task 29"
        Me.rbTask29.Text = "Perform Task 29 only"
        Me.rbTask29.UseVisualStyleBackColor = True
        '
        'rbCustom
        '
        Me.rbCustom.AutoSize = True
        Me.rbCustom.Location = New System.Drawing.Point(9, 52)
        Me.rbCustom.Margin = New System.Windows.Forms.Padding(0)
        Me.rbCustom.Name = "rbCustom"
        Me.rbCustom.Size = New System.Drawing.Size(343, 17)
        Me.rbCustom.TabIndex = 1
        Me.rbCustom.TabStop = True
        Me.rbCustom.Tag = "Custom RUU (Task 32) - рекомендуется для прошивки Radio или Splash"
        Me.rbCustom.Text = "Custom RUU (Task 32) - recommended for flashing Radio or Splash"
        Me.rbCustom.UseVisualStyleBackColor = True
        '
        'rbRegular
        '
        Me.rbRegular.AutoSize = True
        Me.rbRegular.Location = New System.Drawing.Point(9, 19)
        Me.rbRegular.Margin = New System.Windows.Forms.Padding(0)
        Me.rbRegular.Name = "rbRegular"
        Me.rbRegular.Size = New System.Drawing.Size(370, 17)
        Me.rbRegular.TabIndex = 0
        Me.rbRegular.TabStop = True
        Me.rbRegular.Tag = "Regular RUU (Task 28) - рекомендуется для прошивки NBH c OS"
        Me.rbRegular.Text = "Regular RUU (Task 28) - recommended for flashing NBH with OS section"
        Me.rbRegular.UseVisualStyleBackColor = True
        '
        'cmbFile
        '
        Me.cmbFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFile.FormattingEnabled = True
        Me.cmbFile.Location = New System.Drawing.Point(331, 153)
        Me.cmbFile.Name = "cmbFile"
        Me.cmbFile.Size = New System.Drawing.Size(332, 21)
        Me.cmbFile.TabIndex = 5
        '
        'lblFile
        '
        Me.lblFile.AutoSize = True
        Me.lblFile.Location = New System.Drawing.Point(230, 156)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(79, 13)
        Me.lblFile.TabIndex = 4
        Me.lblFile.Tag = "Файл NBH"
        Me.lblFile.Text = "Select NBH file"
        '
        'gbNbh
        '
        Me.gbNbh.Controls.Add(Me.lblModified)
        Me.gbNbh.Controls.Add(Me.txtModified)
        Me.gbNbh.Controls.Add(Me.lvNbh)
        Me.gbNbh.Controls.Add(Me.txtDataChunk)
        Me.gbNbh.Controls.Add(Me.lblLang)
        Me.gbNbh.Controls.Add(Me.txtLang)
        Me.gbNbh.Controls.Add(Me.lblVersion)
        Me.gbNbh.Controls.Add(Me.txtVersion)
        Me.gbNbh.Controls.Add(Me.lblCID)
        Me.gbNbh.Controls.Add(Me.txtCID)
        Me.gbNbh.Controls.Add(Me.lblModelID)
        Me.gbNbh.Controls.Add(Me.txtModelID)
        Me.gbNbh.Controls.Add(Me.lblDataChunk)
        Me.gbNbh.Location = New System.Drawing.Point(233, 177)
        Me.gbNbh.Name = "gbNbh"
        Me.gbNbh.Size = New System.Drawing.Size(430, 167)
        Me.gbNbh.TabIndex = 6
        Me.gbNbh.TabStop = False
        '
        'txtModified
        '
        Me.txtModified.Enabled = False
        Me.txtModified.Location = New System.Drawing.Point(82, 11)
        Me.txtModified.MaxLength = 32
        Me.txtModified.Name = "txtModified"
        Me.txtModified.Size = New System.Drawing.Size(104, 20)
        Me.txtModified.TabIndex = 59
        '
        'lvNbh
        '
        Me.lvNbh.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clnCode, Me.clnSection})
        Me.lvNbh.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvNbh.Location = New System.Drawing.Point(192, 11)
        Me.lvNbh.MultiSelect = False
        Me.lvNbh.Name = "lvNbh"
        Me.lvNbh.Size = New System.Drawing.Size(229, 149)
        Me.lvNbh.TabIndex = 58
        Me.lvNbh.UseCompatibleStateImageBehavior = False
        Me.lvNbh.View = System.Windows.Forms.View.Details
        '
        'clnCode
        '
        Me.clnCode.Tag = "Код"
        Me.clnCode.Text = "Code"
        Me.clnCode.Width = 48
        '
        'clnSection
        '
        Me.clnSection.Tag = "Секция"
        Me.clnSection.Text = "Section"
        Me.clnSection.Width = 157
        '
        'txtDataChunk
        '
        Me.txtDataChunk.Enabled = False
        Me.txtDataChunk.Location = New System.Drawing.Point(82, 140)
        Me.txtDataChunk.MaxLength = 16
        Me.txtDataChunk.Name = "txtDataChunk"
        Me.txtDataChunk.Size = New System.Drawing.Size(104, 20)
        Me.txtDataChunk.TabIndex = 56
        '
        'txtLang
        '
        Me.txtLang.Enabled = False
        Me.txtLang.Location = New System.Drawing.Point(82, 115)
        Me.txtLang.MaxLength = 16
        Me.txtLang.Name = "txtLang"
        Me.txtLang.Size = New System.Drawing.Size(104, 20)
        Me.txtLang.TabIndex = 54
        '
        'txtVersion
        '
        Me.txtVersion.Enabled = False
        Me.txtVersion.Location = New System.Drawing.Point(82, 89)
        Me.txtVersion.MaxLength = 16
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.Size = New System.Drawing.Size(104, 20)
        Me.txtVersion.TabIndex = 52
        '
        'txtCID
        '
        Me.txtCID.Enabled = False
        Me.txtCID.Location = New System.Drawing.Point(82, 63)
        Me.txtCID.MaxLength = 32
        Me.txtCID.Name = "txtCID"
        Me.txtCID.Size = New System.Drawing.Size(104, 20)
        Me.txtCID.TabIndex = 50
        '
        'txtModelID
        '
        Me.txtModelID.Enabled = False
        Me.txtModelID.Location = New System.Drawing.Point(82, 37)
        Me.txtModelID.MaxLength = 32
        Me.txtModelID.Name = "txtModelID"
        Me.txtModelID.Size = New System.Drawing.Size(104, 20)
        Me.txtModelID.TabIndex = 48
        '
        'lblAbout
        '
        Me.lblAbout.AutoSize = True
        Me.lblAbout.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblAbout.Location = New System.Drawing.Point(18, 381)
        Me.lblAbout.Name = "lblAbout"
        Me.lblAbout.Size = New System.Drawing.Size(331, 13)
        Me.lblAbout.TabIndex = 7
        Me.lblAbout.Text = "V 1.0.5 by Pelrarix Team  (Feb 2011)  Special thanks to Belranix"
        '
        'cmbUILang
        '
        Me.cmbUILang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUILang.FormattingEnabled = True
        Me.cmbUILang.Items.AddRange(New Object() {"English", "Русский"})
        Me.cmbUILang.Location = New System.Drawing.Point(104, 350)
        Me.cmbUILang.Name = "cmbUILang"
        Me.cmbUILang.Size = New System.Drawing.Size(78, 21)
        Me.cmbUILang.TabIndex = 8
        Me.cmbUILang.Visible = False
        '
        'lblUILang
        '
        Me.lblUILang.AutoSize = True
        Me.lblUILang.Location = New System.Drawing.Point(43, 353)
        Me.lblUILang.Name = "lblUILang"
        Me.lblUILang.Size = New System.Drawing.Size(55, 13)
        Me.lblUILang.TabIndex = 9
        Me.lblUILang.Tag = "Язык"
        Me.lblUILang.Text = "Language"
        Me.lblUILang.Visible = False
        '
        'pbPDA
        '
        Me.pbPDA.Location = New System.Drawing.Point(12, 12)
        Me.pbPDA.Name = "pbPDA"
        Me.pbPDA.Size = New System.Drawing.Size(214, 332)
        Me.pbPDA.TabIndex = 1
        Me.pbPDA.TabStop = False
        '
        'frm_main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 412)
        Me.Controls.Add(Me.lblUILang)
        Me.Controls.Add(Me.rbSSPL)
        Me.Controls.Add(Me.cmbUILang)
        Me.Controls.Add(Me.lblAbout)
        Me.Controls.Add(Me.gbNbh)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.cmbFile)
        Me.Controls.Add(Me.gbOption)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.pbPDA)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "HTC Kovsky Advanced ROM Update utility"
        Me.gbOption.ResumeLayout(False)
        Me.gbOption.PerformLayout()
        Me.gbNbh.ResumeLayout(False)
        Me.gbNbh.PerformLayout()
        CType(Me.pbPDA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtDataChunk As System.Windows.Forms.TextBox
    Private WithEvents txtLang As System.Windows.Forms.TextBox
    Private WithEvents txtVersion As System.Windows.Forms.TextBox
    Private WithEvents txtCID As System.Windows.Forms.TextBox
    Private WithEvents txtModelID As System.Windows.Forms.TextBox
    Private WithEvents txtModified As System.Windows.Forms.TextBox
    Private WithEvents btnNext As System.Windows.Forms.Button
    Private WithEvents btnCancel As System.Windows.Forms.Button
    Private WithEvents pbPDA As System.Windows.Forms.PictureBox
    Private WithEvents gbOption As System.Windows.Forms.GroupBox
    Private WithEvents rbTask29 As System.Windows.Forms.RadioButton
    Private WithEvents rbCustom As System.Windows.Forms.RadioButton
    Private WithEvents rbRegular As System.Windows.Forms.RadioButton
    Private WithEvents cmbFile As System.Windows.Forms.ComboBox
    Private WithEvents rbSSPL As System.Windows.Forms.RadioButton
    Private WithEvents gbNbh As System.Windows.Forms.GroupBox
    Private WithEvents lvNbh As System.Windows.Forms.ListView
    Private WithEvents clnCode As System.Windows.Forms.ColumnHeader
    Private WithEvents clnSection As System.Windows.Forms.ColumnHeader
    Private WithEvents lblFile As System.Windows.Forms.Label
    Private WithEvents lblAbout As System.Windows.Forms.Label
    Private WithEvents cmbUILang As System.Windows.Forms.ComboBox
    Private WithEvents lblUILang As System.Windows.Forms.Label
    Private WithEvents lblHeader As System.Windows.Forms.Label
    Private WithEvents lblModified As System.Windows.Forms.Label
    Private WithEvents lblDataChunk As System.Windows.Forms.Label
    Private WithEvents lblLang As System.Windows.Forms.Label
    Private WithEvents lblVersion As System.Windows.Forms.Label
    Private WithEvents lblCID As System.Windows.Forms.Label
    Private WithEvents lblModelID As System.Windows.Forms.Label
    Private WithEvents chkRestart As System.Windows.Forms.CheckBox
End Class
