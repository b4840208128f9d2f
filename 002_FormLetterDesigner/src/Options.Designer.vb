<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkMakeDefault = New System.Windows.Forms.CheckBox()
        Me.txtProfileName = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.valTemplateDirectory = New System.Windows.Forms.Label()
        Me.valPublishDirectory = New System.Windows.Forms.Label()
        Me.valMasterRepository = New System.Windows.Forms.Label()
        Me.sbTemplateBrowseButton = New DevExpress.XtraEditors.SimpleButton()
        Me.sbPublishBrowseButton = New DevExpress.XtraEditors.SimpleButton()
        Me.sbMasterBrowseButton = New DevExpress.XtraEditors.SimpleButton()
        Me.txtTemplateDirectory = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.OutputPDFPanel = New System.Windows.Forms.Panel()
        Me.valOutputPDFDirectory = New System.Windows.Forms.Label()
        Me.sbOutputBrowseButton = New DevExpress.XtraEditors.SimpleButton()
        Me.PopupContainerControl1 = New DevExpress.XtraEditors.PopupContainerControl()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TimeLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.DateLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.txtOutputPDFPattern = New DevExpress.XtraEditors.TextEdit()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.RandomLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.NameLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtOutputPDFDirectory = New System.Windows.Forms.TextBox()
        Me.PopupOutputPDFPattern = New DevExpress.XtraEditors.PopupContainerEdit()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbOutputPDF = New System.Windows.Forms.ComboBox()
        Me.txtPublishDirectory = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtMasterRepositoryDirectory = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ConnectionPanel = New System.Windows.Forms.Panel()
        Me.cmbTrustedConnection = New System.Windows.Forms.ComboBox()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.txtInstance = New System.Windows.Forms.TextBox()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AuthenticationDetailsPanel = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ParameterPanel = New System.Windows.Forms.Panel()
        Me.btnDeleteMergeSourceParameter = New System.Windows.Forms.LinkLabel()
        Me.btnNewMergeSourceParameter = New System.Windows.Forms.LinkLabel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmbParameters = New System.Windows.Forms.ComboBox()
        Me.txtParameterDefaultValue = New System.Windows.Forms.TextBox()
        Me.txtParameterName = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.MergeSourcePanel = New System.Windows.Forms.Panel()
        Me.cmbSourceType = New System.Windows.Forms.ComboBox()
        Me.txtMergeSourceValue = New System.Windows.Forms.TextBox()
        Me.txtMergeName = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnDeleteMergeSource = New System.Windows.Forms.LinkLabel()
        Me.btnNewMergeSource = New System.Windows.Forms.LinkLabel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmbMergeSources = New System.Windows.Forms.ComboBox()
        Me.btnDeleteProfile = New System.Windows.Forms.LinkLabel()
        Me.btnEditProfile = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbProfile = New System.Windows.Forms.ComboBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnClose = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSave = New DevExpress.XtraEditors.SimpleButton()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.OutputPDFPanel.SuspendLayout()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupContainerControl1.SuspendLayout()
        CType(Me.txtOutputPDFPattern.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupOutputPDFPattern.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.ConnectionPanel.SuspendLayout()
        Me.AuthenticationDetailsPanel.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.ParameterPanel.SuspendLayout()
        Me.MergeSourcePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 54)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(397, 399)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.chkMakeDefault)
        Me.TabPage2.Controls.Add(Me.txtProfileName)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.valTemplateDirectory)
        Me.TabPage2.Controls.Add(Me.valPublishDirectory)
        Me.TabPage2.Controls.Add(Me.valMasterRepository)
        Me.TabPage2.Controls.Add(Me.sbTemplateBrowseButton)
        Me.TabPage2.Controls.Add(Me.sbPublishBrowseButton)
        Me.TabPage2.Controls.Add(Me.sbMasterBrowseButton)
        Me.TabPage2.Controls.Add(Me.txtTemplateDirectory)
        Me.TabPage2.Controls.Add(Me.Label29)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.txtPublishDirectory)
        Me.TabPage2.Controls.Add(Me.Label28)
        Me.TabPage2.Controls.Add(Me.txtMasterRepositoryDirectory)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(389, 373)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Profile Settings"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(158, 46)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(73, 13)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "Default Profile"
        '
        'chkMakeDefault
        '
        Me.chkMakeDefault.AutoSize = True
        Me.chkMakeDefault.Location = New System.Drawing.Point(142, 46)
        Me.chkMakeDefault.Name = "chkMakeDefault"
        Me.chkMakeDefault.Size = New System.Drawing.Size(15, 14)
        Me.chkMakeDefault.TabIndex = 36
        Me.chkMakeDefault.UseVisualStyleBackColor = True
        '
        'txtProfileName
        '
        Me.txtProfileName.Location = New System.Drawing.Point(108, 14)
        Me.txtProfileName.Name = "txtProfileName"
        Me.txtProfileName.Size = New System.Drawing.Size(236, 20)
        Me.txtProfileName.TabIndex = 34
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(67, 13)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = "Profile Name"
        '
        'valTemplateDirectory
        '
        Me.valTemplateDirectory.AutoSize = True
        Me.valTemplateDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valTemplateDirectory.ForeColor = System.Drawing.Color.Red
        Me.valTemplateDirectory.Location = New System.Drawing.Point(284, 131)
        Me.valTemplateDirectory.Name = "valTemplateDirectory"
        Me.valTemplateDirectory.Size = New System.Drawing.Size(15, 20)
        Me.valTemplateDirectory.TabIndex = 33
        Me.valTemplateDirectory.Text = "*"
        Me.valTemplateDirectory.Visible = False
        '
        'valPublishDirectory
        '
        Me.valPublishDirectory.AutoSize = True
        Me.valPublishDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valPublishDirectory.ForeColor = System.Drawing.Color.Red
        Me.valPublishDirectory.Location = New System.Drawing.Point(284, 101)
        Me.valPublishDirectory.Name = "valPublishDirectory"
        Me.valPublishDirectory.Size = New System.Drawing.Size(15, 20)
        Me.valPublishDirectory.TabIndex = 32
        Me.valPublishDirectory.Text = "*"
        Me.valPublishDirectory.Visible = False
        '
        'valMasterRepository
        '
        Me.valMasterRepository.AutoSize = True
        Me.valMasterRepository.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valMasterRepository.ForeColor = System.Drawing.Color.Red
        Me.valMasterRepository.Location = New System.Drawing.Point(284, 73)
        Me.valMasterRepository.Name = "valMasterRepository"
        Me.valMasterRepository.Size = New System.Drawing.Size(15, 20)
        Me.valMasterRepository.TabIndex = 31
        Me.valMasterRepository.Text = "*"
        Me.valMasterRepository.Visible = False
        '
        'sbTemplateBrowseButton
        '
        Me.sbTemplateBrowseButton.Location = New System.Drawing.Point(305, 127)
        Me.sbTemplateBrowseButton.Name = "sbTemplateBrowseButton"
        Me.sbTemplateBrowseButton.Size = New System.Drawing.Size(59, 23)
        Me.sbTemplateBrowseButton.TabIndex = 6
        Me.sbTemplateBrowseButton.Text = "Browse"
        '
        'sbPublishBrowseButton
        '
        Me.sbPublishBrowseButton.Location = New System.Drawing.Point(305, 97)
        Me.sbPublishBrowseButton.Name = "sbPublishBrowseButton"
        Me.sbPublishBrowseButton.Size = New System.Drawing.Size(59, 23)
        Me.sbPublishBrowseButton.TabIndex = 4
        Me.sbPublishBrowseButton.Text = "Browse"
        '
        'sbMasterBrowseButton
        '
        Me.sbMasterBrowseButton.Location = New System.Drawing.Point(305, 69)
        Me.sbMasterBrowseButton.Name = "sbMasterBrowseButton"
        Me.sbMasterBrowseButton.Size = New System.Drawing.Size(59, 23)
        Me.sbMasterBrowseButton.TabIndex = 2
        Me.sbMasterBrowseButton.Text = "Browse"
        '
        'txtTemplateDirectory
        '
        Me.txtTemplateDirectory.Location = New System.Drawing.Point(108, 131)
        Me.txtTemplateDirectory.Name = "txtTemplateDirectory"
        Me.txtTemplateDirectory.Size = New System.Drawing.Size(172, 20)
        Me.txtTemplateDirectory.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtTemplateDirectory, "This is generally the form letters directory in your tango installation.")
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 134)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(96, 13)
        Me.Label29.TabIndex = 30
        Me.Label29.Text = "Template Directory"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.OutputPDFPanel)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.cmbOutputPDF)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 170)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(373, 182)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Output PDF Settings"
        '
        'OutputPDFPanel
        '
        Me.OutputPDFPanel.Controls.Add(Me.valOutputPDFDirectory)
        Me.OutputPDFPanel.Controls.Add(Me.sbOutputBrowseButton)
        Me.OutputPDFPanel.Controls.Add(Me.PopupContainerControl1)
        Me.OutputPDFPanel.Controls.Add(Me.txtOutputPDFDirectory)
        Me.OutputPDFPanel.Controls.Add(Me.PopupOutputPDFPattern)
        Me.OutputPDFPanel.Controls.Add(Me.Label14)
        Me.OutputPDFPanel.Controls.Add(Me.Label15)
        Me.OutputPDFPanel.Location = New System.Drawing.Point(5, 52)
        Me.OutputPDFPanel.Name = "OutputPDFPanel"
        Me.OutputPDFPanel.Size = New System.Drawing.Size(362, 124)
        Me.OutputPDFPanel.TabIndex = 20
        Me.OutputPDFPanel.Visible = False
        '
        'valOutputPDFDirectory
        '
        Me.valOutputPDFDirectory.AutoSize = True
        Me.valOutputPDFDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.valOutputPDFDirectory.ForeColor = System.Drawing.Color.Red
        Me.valOutputPDFDirectory.Location = New System.Drawing.Point(284, 38)
        Me.valOutputPDFDirectory.Name = "valOutputPDFDirectory"
        Me.valOutputPDFDirectory.Size = New System.Drawing.Size(15, 20)
        Me.valOutputPDFDirectory.TabIndex = 34
        Me.valOutputPDFDirectory.Text = "*"
        Me.valOutputPDFDirectory.Visible = False
        '
        'sbOutputBrowseButton
        '
        Me.sbOutputBrowseButton.Location = New System.Drawing.Point(300, 36)
        Me.sbOutputBrowseButton.Name = "sbOutputBrowseButton"
        Me.sbOutputBrowseButton.Size = New System.Drawing.Size(59, 23)
        Me.sbOutputBrowseButton.TabIndex = 10
        Me.sbOutputBrowseButton.Text = "Browse"
        '
        'PopupContainerControl1
        '
        Me.PopupContainerControl1.Controls.Add(Me.Label26)
        Me.PopupContainerControl1.Controls.Add(Me.TimeLinkLabel)
        Me.PopupContainerControl1.Controls.Add(Me.Label25)
        Me.PopupContainerControl1.Controls.Add(Me.DateLinkLabel)
        Me.PopupContainerControl1.Controls.Add(Me.txtOutputPDFPattern)
        Me.PopupContainerControl1.Controls.Add(Me.Label24)
        Me.PopupContainerControl1.Controls.Add(Me.Label23)
        Me.PopupContainerControl1.Controls.Add(Me.RandomLinkLabel)
        Me.PopupContainerControl1.Controls.Add(Me.NameLinkLabel)
        Me.PopupContainerControl1.Controls.Add(Me.Label22)
        Me.PopupContainerControl1.Controls.Add(Me.Label21)
        Me.PopupContainerControl1.Location = New System.Drawing.Point(3, 64)
        Me.PopupContainerControl1.Name = "PopupContainerControl1"
        Me.PopupContainerControl1.Size = New System.Drawing.Size(342, 120)
        Me.PopupContainerControl1.TabIndex = 24
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(230, 65)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(73, 13)
        Me.Label26.TabIndex = 26
        Me.Label26.Text = "- Current Time"
        '
        'TimeLinkLabel
        '
        Me.TimeLinkLabel.AutoSize = True
        Me.TimeLinkLabel.Location = New System.Drawing.Point(182, 65)
        Me.TimeLinkLabel.Name = "TimeLinkLabel"
        Me.TimeLinkLabel.Size = New System.Drawing.Size(42, 13)
        Me.TimeLinkLabel.TabIndex = 25
        Me.TimeLinkLabel.TabStop = True
        Me.TimeLinkLabel.Text = "<Time>"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(54, 98)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(73, 13)
        Me.Label25.TabIndex = 24
        Me.Label25.Text = "- Current Date"
        '
        'DateLinkLabel
        '
        Me.DateLinkLabel.AutoSize = True
        Me.DateLinkLabel.Location = New System.Drawing.Point(6, 98)
        Me.DateLinkLabel.Name = "DateLinkLabel"
        Me.DateLinkLabel.Size = New System.Drawing.Size(42, 13)
        Me.DateLinkLabel.TabIndex = 23
        Me.DateLinkLabel.TabStop = True
        Me.DateLinkLabel.Text = "<Date>"
        '
        'txtOutputPDFPattern
        '
        Me.txtOutputPDFPattern.Location = New System.Drawing.Point(6, 21)
        Me.txtOutputPDFPattern.Name = "txtOutputPDFPattern"
        Me.txtOutputPDFPattern.Size = New System.Drawing.Size(323, 20)
        Me.txtOutputPDFPattern.TabIndex = 22
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(66, 81)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(93, 13)
        Me.Label24.TabIndex = 21
        Me.Label24.Text = "- Random Number"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(55, 65)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(121, 13)
        Me.Label23.TabIndex = 20
        Me.Label23.Text = "- Name of the document"
        '
        'RandomLinkLabel
        '
        Me.RandomLinkLabel.AutoSize = True
        Me.RandomLinkLabel.Location = New System.Drawing.Point(6, 81)
        Me.RandomLinkLabel.Name = "RandomLinkLabel"
        Me.RandomLinkLabel.Size = New System.Drawing.Size(59, 13)
        Me.RandomLinkLabel.TabIndex = 19
        Me.RandomLinkLabel.TabStop = True
        Me.RandomLinkLabel.Text = "<Random>"
        '
        'NameLinkLabel
        '
        Me.NameLinkLabel.AutoSize = True
        Me.NameLinkLabel.Location = New System.Drawing.Point(6, 65)
        Me.NameLinkLabel.Name = "NameLinkLabel"
        Me.NameLinkLabel.Size = New System.Drawing.Size(47, 13)
        Me.NameLinkLabel.TabIndex = 18
        Me.NameLinkLabel.TabStop = True
        Me.NameLinkLabel.Text = "<Name>"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(3, 48)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 13)
        Me.Label22.TabIndex = 17
        Me.Label22.Text = "Available Tags:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(2, 5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(44, 13)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "Pattern:"
        '
        'txtOutputPDFDirectory
        '
        Me.txtOutputPDFDirectory.Location = New System.Drawing.Point(109, 38)
        Me.txtOutputPDFDirectory.Name = "txtOutputPDFDirectory"
        Me.txtOutputPDFDirectory.Size = New System.Drawing.Size(172, 20)
        Me.txtOutputPDFDirectory.TabIndex = 9
        '
        'PopupOutputPDFPattern
        '
        Me.PopupOutputPDFPattern.EditValue = ""
        Me.PopupOutputPDFPattern.Location = New System.Drawing.Point(109, 3)
        Me.PopupOutputPDFPattern.Name = "PopupOutputPDFPattern"
        Me.PopupOutputPDFPattern.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.PopupOutputPDFPattern.Properties.PopupControl = Me.PopupContainerControl1
        Me.PopupOutputPDFPattern.Size = New System.Drawing.Size(172, 20)
        Me.PopupOutputPDFPattern.TabIndex = 8
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 41)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(84, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Output Directory"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(91, 13)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "File Name Pattern"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(2, 28)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(106, 13)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Output Pdf on Print - "
        '
        'cmbOutputPDF
        '
        Me.cmbOutputPDF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOutputPDF.FormattingEnabled = True
        Me.cmbOutputPDF.Items.AddRange(New Object() {"Yes", "No"})
        Me.cmbOutputPDF.Location = New System.Drawing.Point(114, 25)
        Me.cmbOutputPDF.Name = "cmbOutputPDF"
        Me.cmbOutputPDF.Size = New System.Drawing.Size(172, 21)
        Me.cmbOutputPDF.TabIndex = 7
        '
        'txtPublishDirectory
        '
        Me.txtPublishDirectory.Location = New System.Drawing.Point(108, 101)
        Me.txtPublishDirectory.Name = "txtPublishDirectory"
        Me.txtPublishDirectory.Size = New System.Drawing.Size(172, 20)
        Me.txtPublishDirectory.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtPublishDirectory, "This is generally the form letters directory in your tango installation.")
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 104)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(86, 13)
        Me.Label28.TabIndex = 27
        Me.Label28.Text = "Publish Directory"
        '
        'txtMasterRepositoryDirectory
        '
        Me.txtMasterRepositoryDirectory.Location = New System.Drawing.Point(108, 73)
        Me.txtMasterRepositoryDirectory.Name = "txtMasterRepositoryDirectory"
        Me.txtMasterRepositoryDirectory.Size = New System.Drawing.Size(172, 20)
        Me.txtMasterRepositoryDirectory.TabIndex = 1
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 76)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(92, 13)
        Me.Label27.TabIndex = 25
        Me.Label27.Text = "Master Repository"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ConnectionPanel)
        Me.TabPage1.Controls.Add(Me.AuthenticationDetailsPanel)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(389, 373)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Connection Settings"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ConnectionPanel
        '
        Me.ConnectionPanel.Controls.Add(Me.cmbTrustedConnection)
        Me.ConnectionPanel.Controls.Add(Me.txtDatabase)
        Me.ConnectionPanel.Controls.Add(Me.txtInstance)
        Me.ConnectionPanel.Controls.Add(Me.txtServer)
        Me.ConnectionPanel.Controls.Add(Me.Label6)
        Me.ConnectionPanel.Controls.Add(Me.Label5)
        Me.ConnectionPanel.Controls.Add(Me.Label4)
        Me.ConnectionPanel.Controls.Add(Me.Label3)
        Me.ConnectionPanel.Location = New System.Drawing.Point(6, 6)
        Me.ConnectionPanel.Name = "ConnectionPanel"
        Me.ConnectionPanel.Size = New System.Drawing.Size(375, 158)
        Me.ConnectionPanel.TabIndex = 16
        Me.ConnectionPanel.Visible = False
        '
        'cmbTrustedConnection
        '
        Me.cmbTrustedConnection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTrustedConnection.FormattingEnabled = True
        Me.cmbTrustedConnection.Items.AddRange(New Object() {"Yes", "No"})
        Me.cmbTrustedConnection.Location = New System.Drawing.Point(209, 129)
        Me.cmbTrustedConnection.Name = "cmbTrustedConnection"
        Me.cmbTrustedConnection.Size = New System.Drawing.Size(121, 21)
        Me.cmbTrustedConnection.TabIndex = 9
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(120, 75)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(236, 20)
        Me.txtDatabase.TabIndex = 7
        '
        'txtInstance
        '
        Me.txtInstance.Location = New System.Drawing.Point(120, 39)
        Me.txtInstance.Name = "txtInstance"
        Me.txtInstance.Size = New System.Drawing.Size(236, 20)
        Me.txtInstance.TabIndex = 6
        '
        'txtServer
        '
        Me.txtServer.Location = New System.Drawing.Point(120, 3)
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(236, 20)
        Me.txtServer.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(59, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(144, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Use Windows Authentication"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "Database"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Instance"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Server"
        '
        'AuthenticationDetailsPanel
        '
        Me.AuthenticationDetailsPanel.Controls.Add(Me.GroupBox2)
        Me.AuthenticationDetailsPanel.Location = New System.Drawing.Point(6, 170)
        Me.AuthenticationDetailsPanel.Name = "AuthenticationDetailsPanel"
        Me.AuthenticationDetailsPanel.Size = New System.Drawing.Size(366, 105)
        Me.AuthenticationDetailsPanel.TabIndex = 15
        Me.AuthenticationDetailsPanel.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtPassword)
        Me.GroupBox2.Controls.Add(Me.txtUserID)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(354, 97)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Authentication Details"
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(116, 56)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(234, 20)
        Me.txtPassword.TabIndex = 11
        '
        'txtUserID
        '
        Me.txtUserID.Location = New System.Drawing.Point(116, 20)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(234, 20)
        Me.txtUserID.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "User ID"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Password"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ParameterPanel)
        Me.TabPage3.Controls.Add(Me.MergeSourcePanel)
        Me.TabPage3.Controls.Add(Me.btnDeleteMergeSource)
        Me.TabPage3.Controls.Add(Me.btnNewMergeSource)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.cmbMergeSources)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(389, 373)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Merge Field Settings"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ParameterPanel
        '
        Me.ParameterPanel.Controls.Add(Me.btnDeleteMergeSourceParameter)
        Me.ParameterPanel.Controls.Add(Me.btnNewMergeSourceParameter)
        Me.ParameterPanel.Controls.Add(Me.Label19)
        Me.ParameterPanel.Controls.Add(Me.cmbParameters)
        Me.ParameterPanel.Controls.Add(Me.txtParameterDefaultValue)
        Me.ParameterPanel.Controls.Add(Me.txtParameterName)
        Me.ParameterPanel.Controls.Add(Me.Label13)
        Me.ParameterPanel.Controls.Add(Me.Label16)
        Me.ParameterPanel.Location = New System.Drawing.Point(6, 128)
        Me.ParameterPanel.Name = "ParameterPanel"
        Me.ParameterPanel.Size = New System.Drawing.Size(375, 97)
        Me.ParameterPanel.TabIndex = 23
        Me.ParameterPanel.Visible = False
        '
        'btnDeleteMergeSourceParameter
        '
        Me.btnDeleteMergeSourceParameter.AutoSize = True
        Me.btnDeleteMergeSourceParameter.Location = New System.Drawing.Point(324, 10)
        Me.btnDeleteMergeSourceParameter.Name = "btnDeleteMergeSourceParameter"
        Me.btnDeleteMergeSourceParameter.Size = New System.Drawing.Size(38, 13)
        Me.btnDeleteMergeSourceParameter.TabIndex = 9
        Me.btnDeleteMergeSourceParameter.TabStop = True
        Me.btnDeleteMergeSourceParameter.Text = "Delete"
        '
        'btnNewMergeSourceParameter
        '
        Me.btnNewMergeSourceParameter.AutoSize = True
        Me.btnNewMergeSourceParameter.Location = New System.Drawing.Point(294, 10)
        Me.btnNewMergeSourceParameter.Name = "btnNewMergeSourceParameter"
        Me.btnNewMergeSourceParameter.Size = New System.Drawing.Size(29, 13)
        Me.btnNewMergeSourceParameter.TabIndex = 8
        Me.btnNewMergeSourceParameter.TabStop = True
        Me.btnNewMergeSourceParameter.Text = "New"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3, 10)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 13)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "Parameter - "
        '
        'cmbParameters
        '
        Me.cmbParameters.DisplayMember = "Name"
        Me.cmbParameters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParameters.FormattingEnabled = True
        Me.cmbParameters.Location = New System.Drawing.Point(115, 10)
        Me.cmbParameters.Name = "cmbParameters"
        Me.cmbParameters.Size = New System.Drawing.Size(171, 21)
        Me.cmbParameters.TabIndex = 7
        '
        'txtParameterDefaultValue
        '
        Me.txtParameterDefaultValue.Location = New System.Drawing.Point(115, 60)
        Me.txtParameterDefaultValue.Name = "txtParameterDefaultValue"
        Me.txtParameterDefaultValue.Size = New System.Drawing.Size(234, 20)
        Me.txtParameterDefaultValue.TabIndex = 11
        '
        'txtParameterName
        '
        Me.txtParameterName.Location = New System.Drawing.Point(115, 34)
        Me.txtParameterName.Name = "txtParameterName"
        Me.txtParameterName.Size = New System.Drawing.Size(234, 20)
        Me.txtParameterName.TabIndex = 10
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 37)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(35, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "Name"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 63)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(71, 13)
        Me.Label16.TabIndex = 10
        Me.Label16.Text = "Default Value"
        '
        'MergeSourcePanel
        '
        Me.MergeSourcePanel.Controls.Add(Me.cmbSourceType)
        Me.MergeSourcePanel.Controls.Add(Me.txtMergeSourceValue)
        Me.MergeSourcePanel.Controls.Add(Me.txtMergeName)
        Me.MergeSourcePanel.Controls.Add(Me.Label12)
        Me.MergeSourcePanel.Controls.Add(Me.Label17)
        Me.MergeSourcePanel.Controls.Add(Me.Label18)
        Me.MergeSourcePanel.Location = New System.Drawing.Point(6, 46)
        Me.MergeSourcePanel.Name = "MergeSourcePanel"
        Me.MergeSourcePanel.Size = New System.Drawing.Size(375, 83)
        Me.MergeSourcePanel.TabIndex = 22
        Me.MergeSourcePanel.Visible = False
        '
        'cmbSourceType
        '
        Me.cmbSourceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSourceType.FormattingEnabled = True
        Me.cmbSourceType.Items.AddRange(New Object() {"Stored Procedure", "View or Table"})
        Me.cmbSourceType.Location = New System.Drawing.Point(115, 54)
        Me.cmbSourceType.Name = "cmbSourceType"
        Me.cmbSourceType.Size = New System.Drawing.Size(121, 21)
        Me.cmbSourceType.TabIndex = 6
        '
        'txtMergeSourceValue
        '
        Me.txtMergeSourceValue.Location = New System.Drawing.Point(115, 28)
        Me.txtMergeSourceValue.Name = "txtMergeSourceValue"
        Me.txtMergeSourceValue.Size = New System.Drawing.Size(236, 20)
        Me.txtMergeSourceValue.TabIndex = 5
        '
        'txtMergeName
        '
        Me.txtMergeName.Location = New System.Drawing.Point(115, 2)
        Me.txtMergeName.Name = "txtMergeName"
        Me.txtMergeName.Size = New System.Drawing.Size(236, 20)
        Me.txtMergeName.TabIndex = 4
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 57)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "Source Type"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 31)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 13)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = "Source Value"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(91, 13)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "Descriptive Name"
        '
        'btnDeleteMergeSource
        '
        Me.btnDeleteMergeSource.AutoSize = True
        Me.btnDeleteMergeSource.Location = New System.Drawing.Point(328, 12)
        Me.btnDeleteMergeSource.Name = "btnDeleteMergeSource"
        Me.btnDeleteMergeSource.Size = New System.Drawing.Size(38, 13)
        Me.btnDeleteMergeSource.TabIndex = 3
        Me.btnDeleteMergeSource.TabStop = True
        Me.btnDeleteMergeSource.Text = "Delete"
        '
        'btnNewMergeSource
        '
        Me.btnNewMergeSource.AutoSize = True
        Me.btnNewMergeSource.Location = New System.Drawing.Point(298, 12)
        Me.btnNewMergeSource.Name = "btnNewMergeSource"
        Me.btnNewMergeSource.Size = New System.Drawing.Size(29, 13)
        Me.btnNewMergeSource.TabIndex = 2
        Me.btnNewMergeSource.TabStop = True
        Me.btnNewMergeSource.Text = "New"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(108, 13)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Merge Field Source - "
        '
        'cmbMergeSources
        '
        Me.cmbMergeSources.DisplayMember = "Name"
        Me.cmbMergeSources.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMergeSources.FormattingEnabled = True
        Me.cmbMergeSources.Location = New System.Drawing.Point(121, 9)
        Me.cmbMergeSources.Name = "cmbMergeSources"
        Me.cmbMergeSources.Size = New System.Drawing.Size(171, 21)
        Me.cmbMergeSources.TabIndex = 1
        '
        'btnDeleteProfile
        '
        Me.btnDeleteProfile.AutoSize = True
        Me.btnDeleteProfile.Location = New System.Drawing.Point(344, 15)
        Me.btnDeleteProfile.Name = "btnDeleteProfile"
        Me.btnDeleteProfile.Size = New System.Drawing.Size(38, 13)
        Me.btnDeleteProfile.TabIndex = 3
        Me.btnDeleteProfile.TabStop = True
        Me.btnDeleteProfile.Text = "Delete"
        '
        'btnEditProfile
        '
        Me.btnEditProfile.AutoSize = True
        Me.btnEditProfile.Location = New System.Drawing.Point(314, 15)
        Me.btnEditProfile.Name = "btnEditProfile"
        Me.btnEditProfile.Size = New System.Drawing.Size(25, 13)
        Me.btnEditProfile.TabIndex = 2
        Me.btnEditProfile.TabStop = True
        Me.btnEditProfile.Text = "Edit"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Specify Profile - "
        '
        'cmbProfile
        '
        Me.cmbProfile.DisplayMember = "Name"
        Me.cmbProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProfile.FormattingEnabled = True
        Me.cmbProfile.Location = New System.Drawing.Point(118, 12)
        Me.cmbProfile.Name = "cmbProfile"
        Me.cmbProfile.Size = New System.Drawing.Size(171, 21)
        Me.cmbProfile.TabIndex = 1
        Me.cmbProfile.ValueMember = "Name"
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Description"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(12, 459)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 13
        Me.btnClose.Text = "Close"
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(317, 459)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 12
        Me.btnSave.Text = "Save"
        '
        'Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(419, 488)
        Me.Controls.Add(Me.btnDeleteProfile)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnEditProfile)
        Me.Controls.Add(Me.cmbProfile)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(435, 425)
        Me.Name = "Options"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.OutputPDFPanel.ResumeLayout(False)
        Me.OutputPDFPanel.PerformLayout()
        CType(Me.PopupContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupContainerControl1.ResumeLayout(False)
        Me.PopupContainerControl1.PerformLayout()
        CType(Me.txtOutputPDFPattern.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupOutputPDFPattern.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.ConnectionPanel.ResumeLayout(False)
        Me.ConnectionPanel.PerformLayout()
        Me.AuthenticationDetailsPanel.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ParameterPanel.ResumeLayout(False)
        Me.ParameterPanel.PerformLayout()
        Me.MergeSourcePanel.ResumeLayout(False)
        Me.MergeSourcePanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnDeleteProfile As System.Windows.Forms.LinkLabel
    Friend WithEvents ConnectionPanel As System.Windows.Forms.Panel
    Friend WithEvents cmbTrustedConnection As System.Windows.Forms.ComboBox
    Friend WithEvents txtDatabase As System.Windows.Forms.TextBox
    Friend WithEvents txtInstance As System.Windows.Forms.TextBox
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AuthenticationDetailsPanel As System.Windows.Forms.Panel
    Friend WithEvents btnEditProfile As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbProfile As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btnDeleteMergeSource As System.Windows.Forms.LinkLabel
    Friend WithEvents btnNewMergeSource As System.Windows.Forms.LinkLabel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbMergeSources As System.Windows.Forms.ComboBox
    Friend WithEvents MergeSourcePanel As System.Windows.Forms.Panel
    Friend WithEvents cmbSourceType As System.Windows.Forms.ComboBox
    Friend WithEvents txtMergeSourceValue As System.Windows.Forms.TextBox
    Friend WithEvents txtMergeName As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ParameterPanel As System.Windows.Forms.Panel
    Friend WithEvents txtParameterDefaultValue As System.Windows.Forms.TextBox
    Friend WithEvents txtParameterName As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteMergeSourceParameter As System.Windows.Forms.LinkLabel
    Friend WithEvents btnNewMergeSourceParameter As System.Windows.Forms.LinkLabel
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbParameters As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents OutputPDFPanel As System.Windows.Forms.Panel
    Friend WithEvents txtOutputPDFDirectory As System.Windows.Forms.TextBox
    Friend WithEvents PopupOutputPDFPattern As DevExpress.XtraEditors.PopupContainerEdit
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbOutputPDF As System.Windows.Forms.ComboBox
    Friend WithEvents txtPublishDirectory As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtMasterRepositoryDirectory As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents PopupContainerControl1 As DevExpress.XtraEditors.PopupContainerControl
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TimeLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents DateLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents txtOutputPDFPattern As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents RandomLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents NameLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtTemplateDirectory As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents btnClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnSave As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents sbTemplateBrowseButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbPublishBrowseButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbMasterBrowseButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents sbOutputBrowseButton As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents valTemplateDirectory As System.Windows.Forms.Label
    Friend WithEvents valPublishDirectory As System.Windows.Forms.Label
    Friend WithEvents valMasterRepository As System.Windows.Forms.Label
    Friend WithEvents valOutputPDFDirectory As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkMakeDefault As System.Windows.Forms.CheckBox
    Friend WithEvents txtProfileName As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
End Class
