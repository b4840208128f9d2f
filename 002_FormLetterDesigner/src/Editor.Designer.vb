<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Editor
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
        Me.RibbonControl1 = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.ApplicationMenu1 = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
        Me.pccAppMenu = New DevExpress.XtraBars.PopupControlContainer()
        Me.pcAppMenuFileLabels = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.pccBottom = New DevExpress.XtraBars.PopupControlContainer()
        Me.sbOptions = New DevExpress.XtraEditors.SimpleButton()
        Me.sbExit = New DevExpress.XtraEditors.SimpleButton()
        Me.NewMenuButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.pmNew = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.NewFromTemplateButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.OpenButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.SaveMenuButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.pmSave = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.SaveButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.SaveAsButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.SaveToPDFButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.PublishButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.PrintMenuButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.pmPrint = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.CustomMarginsBarButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.ProfileButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.pmCurrentProfile = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.AddHorizontalLine = New DevExpress.XtraBars.BarButtonItem()
        Me.DateTimeButtonItem = New DevExpress.XtraBars.BarButtonItem()
        Me.MergeFieldSourceItem = New DevExpress.XtraBars.BarSubItem()
        Me.RefreshMergeSourceItem = New DevExpress.XtraBars.BarButtonItem()
        Me.InsertMergeFieldItem1 = New DevExpress.XtraRichEdit.UI.InsertMergeFieldItem()
        Me.OptionsItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.AboutItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.StatusTextItem = New DevExpress.XtraBars.BarStaticItem()
        Me.HomeRibbonPage1 = New DevExpress.XtraRichEdit.UI.HomeRibbonPage()
        Me.ClipboardRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.ClipboardRibbonPageGroup()
        Me.FontRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.FontRibbonPageGroup()
        Me.ParagraphRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.ParagraphRibbonPageGroup()
        Me.EditingRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.EditingRibbonPageGroup()
        Me.CommonRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.CommonRibbonPageGroup()
        Me.InsertRibbonPage1 = New DevExpress.XtraRichEdit.UI.InsertRibbonPage()
        Me.PagesRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.PagesRibbonPageGroup()
        Me.TablesRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.TablesRibbonPageGroup()
        Me.LinksRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.LinksRibbonPageGroup()
        Me.HeaderFooterRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.HeaderFooterRibbonPageGroup()
        Me.SymbolsRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.SymbolsRibbonPageGroup()
        Me.MailingsRibbonPage1 = New DevExpress.XtraRichEdit.UI.MailingsRibbonPage()
        Me.MailMergeRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.MailMergeRibbonPageGroup()
        Me.ViewRibbonPage1 = New DevExpress.XtraRichEdit.UI.ViewRibbonPage()
        Me.DocumentViewsRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.DocumentViewsRibbonPageGroup()
        Me.ZoomRibbonPageGroup1 = New DevExpress.XtraRichEdit.UI.ZoomRibbonPageGroup()
        Me.HelpRibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.HelpRibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.TableToolsRibbonPageCategory1 = New DevExpress.XtraRichEdit.UI.TableToolsRibbonPageCategory()
        Me.FloatingPictureToolsRibbonPageCategory1 = New DevExpress.XtraRichEdit.UI.FloatingPictureToolsRibbonPageCategory()
        Me.HeaderFooterToolsRibbonPageCategory1 = New DevExpress.XtraRichEdit.UI.HeaderFooterToolsRibbonPageCategory()
        Me.RichEditControl1 = New DevExpress.XtraRichEdit.RichEditControl()
        Me.RichEditBarController1 = New DevExpress.XtraRichEdit.UI.RichEditBarController()
        Me.RibbonStatusBar1 = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcAppMenuFileLabels, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pccAppMenu.SuspendLayout()
        Me.pccBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'RibbonControl1
        '
        Me.RibbonControl1.ApplicationButtonDropDownControl = Me.ApplicationMenu1
        Me.RibbonControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.NewMenuButtonItem, Me.NewFromTemplateButtonItem, Me.OpenButtonItem, Me.SaveMenuButtonItem, Me.SaveButtonItem, Me.SaveAsButtonItem, Me.SaveToPDFButtonItem, Me.PublishButtonItem, Me.PrintMenuButtonItem, Me.CustomMarginsBarButtonItem, Me.ProfileButtonItem, Me.AddHorizontalLine, Me.DateTimeButtonItem, Me.MergeFieldSourceItem, Me.RefreshMergeSourceItem, Me.InsertMergeFieldItem1, Me.OptionsItem1, Me.AboutItem1, Me.StatusTextItem})
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.PageCategories.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageCategory() {Me.TableToolsRibbonPageCategory1, Me.FloatingPictureToolsRibbonPageCategory1, Me.HeaderFooterToolsRibbonPageCategory1})
        Me.RibbonControl1.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.HomeRibbonPage1, Me.InsertRibbonPage1, Me.MailingsRibbonPage1, Me.ViewRibbonPage1, Me.HelpRibbonPage1})
        Me.RibbonControl1.StatusBar = Me.RibbonStatusBar1
        '
        'ApplicationMenu1
        '
        Me.ApplicationMenu1.BottomPaneControlContainer = Me.pccBottom
        Me.ApplicationMenu1.ItemLinks.Add(Me.NewMenuButtonItem)
        Me.ApplicationMenu1.ItemLinks.Add(Me.OpenButtonItem)
        Me.ApplicationMenu1.ItemLinks.Add(Me.SaveMenuButtonItem)
        Me.ApplicationMenu1.ItemLinks.Add(Me.PrintMenuButtonItem)
        Me.ApplicationMenu1.ItemLinks.Add(Me.ProfileButtonItem)
        Me.ApplicationMenu1.Ribbon = Me.RibbonControl1
        Me.ApplicationMenu1.RightPaneControlContainer = Me.pccAppMenu
        Me.ApplicationMenu1.ShowRightPane = True
        '
        'pccAppMenu
        '
        Me.pccAppMenu.Controls.Add(Me.pcAppMenuFileLabels)
        Me.pccAppMenu.Controls.Add(Me.LabelControl2)
        Me.pccAppMenu.Name = "pccAppMenu"
        Me.pccAppMenu.Ribbon = Me.RibbonControl1
        Me.pccAppMenu.Size = New System.Drawing.Size(260, 230)
        '
        'pcAppMenuFileLabels
        '
        Me.pcAppMenuFileLabels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pcAppMenuFileLabels.Name = "pcAppMenuFileLabels"
        '
        'LabelControl2
        '
        Me.LabelControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.LabelControl2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(260, 20)
        Me.LabelControl2.Text = "Recent Documents"
        '
        'pccBottom
        '
        Me.pccBottom.Controls.Add(Me.sbExit)
        Me.pccBottom.Controls.Add(Me.sbOptions)
        Me.pccBottom.Name = "pccBottom"
        Me.pccBottom.Ribbon = Me.RibbonControl1
        Me.pccBottom.Size = New System.Drawing.Size(260, 32)
        '
        'sbOptions
        '
        Me.sbOptions.Location = New System.Drawing.Point(92, 4)
        Me.sbOptions.Name = "sbOptions"
        Me.sbOptions.Size = New System.Drawing.Size(80, 24)
        Me.sbOptions.Text = "Options"
        '
        'sbExit
        '
        Me.sbExit.Location = New System.Drawing.Point(176, 4)
        Me.sbExit.Name = "sbExit"
        Me.sbExit.Size = New System.Drawing.Size(80, 24)
        Me.sbExit.Text = "Exit"
        '
        'NewMenuButtonItem
        '
        Me.NewMenuButtonItem.ActAsDropDown = True
        Me.NewMenuButtonItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.NewMenuButtonItem.Caption = "New"
        Me.NewMenuButtonItem.DropDownControl = Me.pmNew
        Me.NewMenuButtonItem.Id = 1
        Me.NewMenuButtonItem.Name = "NewMenuButtonItem"
        '
        'pmNew
        '
        Me.pmNew.ItemLinks.Add(Me.NewFromTemplateButtonItem)
        Me.pmNew.Ribbon = Me.RibbonControl1
        '
        'NewFromTemplateButtonItem
        '
        Me.NewFromTemplateButtonItem.Caption = "New from Template"
        Me.NewFromTemplateButtonItem.Id = 2
        Me.NewFromTemplateButtonItem.Name = "NewFromTemplateButtonItem"
        '
        'OpenButtonItem
        '
        Me.OpenButtonItem.Caption = "Open"
        Me.OpenButtonItem.Id = 3
        Me.OpenButtonItem.Name = "OpenButtonItem"
        '
        'SaveMenuButtonItem
        '
        Me.SaveMenuButtonItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.SaveMenuButtonItem.Caption = "Save"
        Me.SaveMenuButtonItem.DropDownControl = Me.pmSave
        Me.SaveMenuButtonItem.Id = 4
        Me.SaveMenuButtonItem.Name = "SaveMenuButtonItem"
        '
        'pmSave
        '
        Me.pmSave.ItemLinks.Add(Me.SaveAsButtonItem)
        Me.pmSave.ItemLinks.Add(Me.SaveToPDFButtonItem)
        Me.pmSave.ItemLinks.Add(Me.PublishButtonItem)
        Me.pmSave.Ribbon = Me.RibbonControl1
        '
        'SaveButtonItem
        '
        Me.SaveButtonItem.Caption = "Save"
        Me.SaveButtonItem.Id = 5
        Me.SaveButtonItem.Name = "SaveButtonItem"
        '
        'SaveAsButtonItem
        '
        Me.SaveAsButtonItem.Caption = "Save As"
        Me.SaveAsButtonItem.Id = 6
        Me.SaveAsButtonItem.Name = "SaveAsButtonItem"
        '
        'SaveToPDFButtonItem
        '
        Me.SaveToPDFButtonItem.Caption = "Save to PDF"
        Me.SaveToPDFButtonItem.Id = 7
        Me.SaveToPDFButtonItem.Name = "SaveToPDFButtonItem"
        '
        'PublishButtonItem
        '
        Me.PublishButtonItem.Caption = "Publish"
        Me.PublishButtonItem.Enabled = False
        Me.PublishButtonItem.Id = 8
        Me.PublishButtonItem.Name = "PublishButtonItem"
        '
        'PrintMenuButtonItem
        '
        Me.PrintMenuButtonItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.PrintMenuButtonItem.Caption = "Print"
        Me.PrintMenuButtonItem.DropDownControl = Me.pmPrint
        Me.PrintMenuButtonItem.Id = 9
        Me.PrintMenuButtonItem.Name = "PrintMenuButtonItem"
        '
        'pmPrint
        '
        Me.pmPrint.ItemLinks.Add(Me.CustomMarginsBarButtonItem)
        Me.pmPrint.Ribbon = Me.RibbonControl1
        '
        'CustomMarginsBarButtonItem
        '
        Me.CustomMarginsBarButtonItem.Caption = "Custom Margins"
        Me.CustomMarginsBarButtonItem.Id = 10
        Me.CustomMarginsBarButtonItem.Name = "CustomMarginsBarButtonItem"
        '
        'ProfileButtonItem
        '
        Me.ProfileButtonItem.ActAsDropDown = True
        Me.ProfileButtonItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.ProfileButtonItem.Caption = "Profile"
        Me.ProfileButtonItem.DropDownControl = Me.pmCurrentProfile
        Me.ProfileButtonItem.Id = 11
        Me.ProfileButtonItem.Name = "ProfileButtonItem"
        '
        'pmCurrentProfile
        '
        Me.pmCurrentProfile.Ribbon = Me.RibbonControl1
        '
        'AddHorizontalLine
        '
        Me.AddHorizontalLine.Caption = "Horizontal Line"
        Me.AddHorizontalLine.Id = 12
        Me.AddHorizontalLine.Name = "AddHorizontalLine"
        '
        'DateTimeButtonItem
        '
        Me.DateTimeButtonItem.Caption = "Date and Time"
        Me.DateTimeButtonItem.Id = 13
        Me.DateTimeButtonItem.Name = "DateTimeButtonItem"
        '
        'MergeFieldSourceItem
        '
        Me.MergeFieldSourceItem.Caption = "Merge Field Source"
        Me.MergeFieldSourceItem.Id = 14
        Me.MergeFieldSourceItem.Name = "MergeFieldSourceItem"
        '
        'RefreshMergeSourceItem
        '
        Me.RefreshMergeSourceItem.Caption = "Refresh Merge Source"
        Me.RefreshMergeSourceItem.Enabled = False
        Me.RefreshMergeSourceItem.Id = 15
        Me.RefreshMergeSourceItem.Name = "RefreshMergeSourceItem"
        '
        'InsertMergeFieldItem1
        '
        Me.InsertMergeFieldItem1.Id = 16
        Me.InsertMergeFieldItem1.Name = "InsertMergeFieldItem1"
        '
        'OptionsItem1
        '
        Me.OptionsItem1.Caption = "Options"
        Me.OptionsItem1.Id = 17
        Me.OptionsItem1.Name = "OptionsItem1"
        '
        'AboutItem1
        '
        Me.AboutItem1.Caption = "About"
        Me.AboutItem1.Id = 18
        Me.AboutItem1.Name = "AboutItem1"
        '
        'StatusTextItem
        '
        Me.StatusTextItem.Caption = "Form Letter Designer"
        Me.StatusTextItem.Id = 19
        Me.StatusTextItem.Name = "StatusTextItem"
        '
        'HomeRibbonPage1
        '
        Me.HomeRibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.ClipboardRibbonPageGroup1, Me.FontRibbonPageGroup1, Me.ParagraphRibbonPageGroup1, Me.EditingRibbonPageGroup1, Me.CommonRibbonPageGroup1})
        Me.HomeRibbonPage1.Name = "HomeRibbonPage1"
        '
        'CommonRibbonPageGroup1
        '
        Me.CommonRibbonPageGroup1.ItemLinks.Add(Me.OpenButtonItem)
        Me.CommonRibbonPageGroup1.ItemLinks.Add(Me.NewFromTemplateButtonItem)
        Me.CommonRibbonPageGroup1.ItemLinks.Add(Me.SaveButtonItem)
        Me.CommonRibbonPageGroup1.ItemLinks.Add(Me.SaveAsButtonItem)
        Me.CommonRibbonPageGroup1.ItemLinks.Add(Me.SaveToPDFButtonItem)
        Me.CommonRibbonPageGroup1.ItemLinks.Add(Me.PublishButtonItem)
        Me.CommonRibbonPageGroup1.Name = "CommonRibbonPageGroup1"
        '
        'InsertRibbonPage1
        '
        Me.InsertRibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.PagesRibbonPageGroup1, Me.TablesRibbonPageGroup1, Me.LinksRibbonPageGroup1, Me.HeaderFooterRibbonPageGroup1, Me.SymbolsRibbonPageGroup1})
        Me.InsertRibbonPage1.Name = "InsertRibbonPage1"
        '
        'PagesRibbonPageGroup1
        '
        Me.PagesRibbonPageGroup1.ItemLinks.Add(Me.CustomMarginsBarButtonItem)
        Me.PagesRibbonPageGroup1.Name = "PagesRibbonPageGroup1"
        '
        'TablesRibbonPageGroup1
        '
        Me.TablesRibbonPageGroup1.ItemLinks.Add(Me.AddHorizontalLine)
        Me.TablesRibbonPageGroup1.Name = "TablesRibbonPageGroup1"
        '
        'SymbolsRibbonPageGroup1
        '
        Me.SymbolsRibbonPageGroup1.ItemLinks.Add(Me.DateTimeButtonItem)
        Me.SymbolsRibbonPageGroup1.Name = "SymbolsRibbonPageGroup1"
        '
        'MailingsRibbonPage1
        '
        Me.MailingsRibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.MailMergeRibbonPageGroup1})
        Me.MailingsRibbonPage1.Name = "MailingsRibbonPage1"
        '
        'MailMergeRibbonPageGroup1
        '
        Me.MailMergeRibbonPageGroup1.ItemLinks.Add(Me.MergeFieldSourceItem)
        Me.MailMergeRibbonPageGroup1.ItemLinks.Add(Me.RefreshMergeSourceItem)
        Me.MailMergeRibbonPageGroup1.ItemLinks.Add(Me.InsertMergeFieldItem1)
        Me.MailMergeRibbonPageGroup1.Name = "MailMergeRibbonPageGroup1"
        '
        'ViewRibbonPage1
        '
        Me.ViewRibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.DocumentViewsRibbonPageGroup1, Me.ZoomRibbonPageGroup1})
        Me.ViewRibbonPage1.Name = "ViewRibbonPage1"
        '
        'HelpRibbonPage1
        '
        Me.HelpRibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.HelpRibbonPageGroup1})
        Me.HelpRibbonPage1.Name = "HelpRibbonPage1"
        Me.HelpRibbonPage1.Text = "Help"
        '
        'HelpRibbonPageGroup1
        '
        Me.HelpRibbonPageGroup1.ItemLinks.Add(Me.OptionsItem1)
        Me.HelpRibbonPageGroup1.ItemLinks.Add(Me.AboutItem1)
        Me.HelpRibbonPageGroup1.Name = "HelpRibbonPageGroup1"
        Me.HelpRibbonPageGroup1.Text = "Help"
        '
        'TableToolsRibbonPageCategory1
        '
        Me.TableToolsRibbonPageCategory1.Name = "TableToolsRibbonPageCategory1"
        Me.TableToolsRibbonPageCategory1.Visible = False
        '
        'FloatingPictureToolsRibbonPageCategory1
        '
        Me.FloatingPictureToolsRibbonPageCategory1.Name = "FloatingPictureToolsRibbonPageCategory1"
        Me.FloatingPictureToolsRibbonPageCategory1.Visible = False
        '
        'HeaderFooterToolsRibbonPageCategory1
        '
        Me.HeaderFooterToolsRibbonPageCategory1.Name = "HeaderFooterToolsRibbonPageCategory1"
        Me.HeaderFooterToolsRibbonPageCategory1.Visible = False
        '
        'RichEditControl1
        '
        Me.RichEditControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichEditControl1.Name = "RichEditControl1"
        Me.RichEditControl1.TabIndex = 0
        '
        'RichEditBarController1
        '
        Me.RichEditBarController1.BarItems.Add(Me.InsertMergeFieldItem1)
        Me.RichEditBarController1.Control = Me.RichEditControl1
        '
        'RibbonStatusBar1
        '
        Me.RibbonStatusBar1.ItemLinks.Add(Me.StatusTextItem)
        Me.RibbonStatusBar1.Name = "RibbonStatusBar1"
        Me.RibbonStatusBar1.Ribbon = Me.RibbonControl1
        '
        'Editor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 650)
        Me.Controls.Add(Me.RichEditControl1)
        Me.Controls.Add(Me.RibbonStatusBar1)
        Me.Controls.Add(Me.RibbonControl1)
        Me.MainMenuStrip = Me.RibbonControl1
        Me.Name = "Editor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form Letter Designer"
        CType(Me.RibbonControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcAppMenuFileLabels, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pccAppMenu.ResumeLayout(False)
        Me.pccBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RibbonControl1 As DevExpress.XtraBars.Ribbon.RibbonControl
    Friend WithEvents AddHorizontalLine As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RefreshMergeSourceItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents CustomMarginsBarButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents InsertMergeFieldItem1 As DevExpress.XtraRichEdit.UI.InsertMergeFieldItem
    Friend WithEvents HelpRibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents HelpRibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup

    Friend WithEvents GoToPreviousHeaderFooterItem1 As DevExpress.XtraRichEdit.UI.GoToPreviousHeaderFooterItem
    Friend WithEvents GoToNextHeaderFooterItem1 As DevExpress.XtraRichEdit.UI.GoToNextHeaderFooterItem
    Friend WithEvents ToggleLinkToPreviousItem1 As DevExpress.XtraRichEdit.UI.ToggleLinkToPreviousItem
    Friend WithEvents ToggleDifferentFirstPageItem1 As DevExpress.XtraRichEdit.UI.ToggleDifferentFirstPageItem
    Friend WithEvents ToggleDifferentOddAndEvenPagesItem1 As DevExpress.XtraRichEdit.UI.ToggleDifferentOddAndEvenPagesItem
    Friend WithEvents ClosePageHeaderFooterItem1 As DevExpress.XtraRichEdit.UI.ClosePageHeaderFooterItem
    Friend WithEvents InsertSymbolItem1 As DevExpress.XtraRichEdit.UI.InsertSymbolItem
    Friend WithEvents ViewRibbonPage1 As DevExpress.XtraRichEdit.UI.ViewRibbonPage
    Friend WithEvents DocumentViewsRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.DocumentViewsRibbonPageGroup
    Friend WithEvents ZoomRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.ZoomRibbonPageGroup
    Friend WithEvents MailingsRibbonPage1 As DevExpress.XtraRichEdit.UI.MailingsRibbonPage
    Friend WithEvents MailMergeRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.MailMergeRibbonPageGroup
    Friend WithEvents InsertRibbonPage1 As DevExpress.XtraRichEdit.UI.InsertRibbonPage
    Friend WithEvents PagesRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.PagesRibbonPageGroup
    Friend WithEvents TablesRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.TablesRibbonPageGroup
    Friend WithEvents LinksRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.LinksRibbonPageGroup
    Friend WithEvents HeaderFooterRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.HeaderFooterRibbonPageGroup
    Friend WithEvents SymbolsRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.SymbolsRibbonPageGroup
    Friend WithEvents RichEditBarController1 As DevExpress.XtraRichEdit.UI.RichEditBarController
    Friend WithEvents BarButtonGroup1 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup2 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup3 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup4 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents HomeRibbonPage1 As DevExpress.XtraRichEdit.UI.HomeRibbonPage
    Friend WithEvents ClipboardRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.ClipboardRibbonPageGroup
    Friend WithEvents FontRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.FontRibbonPageGroup
    Friend WithEvents ParagraphRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.ParagraphRibbonPageGroup
    Friend WithEvents EditingRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.EditingRibbonPageGroup
    Friend WithEvents BarButtonGroup5 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup6 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup7 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup8 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents FileSaveItem1 As DevExpress.XtraRichEdit.UI.FileSaveItem
    Friend WithEvents CommonRibbonPageGroup1 As DevExpress.XtraRichEdit.UI.CommonRibbonPageGroup
    Friend WithEvents AboutItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GalleryControl1 As DevExpress.XtraBars.Ribbon.GalleryControl
    Friend WithEvents GalleryControlClient1 As DevExpress.XtraBars.Ribbon.GalleryControlClient
    Friend WithEvents RichEditControl1 As DevExpress.XtraRichEdit.RichEditControl
    Friend WithEvents FileSaveAsItem1 As DevExpress.XtraRichEdit.UI.FileSaveAsItem
    Friend WithEvents SaveAsButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents OpenButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents FileOpenItem1 As DevExpress.XtraRichEdit.UI.FileOpenItem
    Friend WithEvents OptionsItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MergeFieldSourceItem As DevExpress.XtraBars.BarSubItem
    Friend WithEvents StatusTextItem As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents RibbonStatusBar1 As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents ApplicationMenu1 As DevExpress.XtraBars.Ribbon.ApplicationMenu
    Friend WithEvents SaveButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PublishButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents NewFromTemplateButtonItem As DevExpress.XtraBars.BarButtonItem

    Friend WithEvents DateTimeButtonItem As DevExpress.XtraBars.BarButtonItem

    Private WithEvents pccAppMenu As DevExpress.XtraBars.PopupControlContainer
    Private WithEvents pcAppMenuFileLabels As DevExpress.XtraEditors.PanelControl

    Private WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Private WithEvents panelControl1 As DevExpress.XtraEditors.PanelControl
    Private WithEvents pccBottom As DevExpress.XtraBars.PopupControlContainer
    Private WithEvents sbOptions As DevExpress.XtraEditors.SimpleButton
    Private WithEvents sbExit As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents NewMenuButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents pmNew As DevExpress.XtraBars.PopupMenu
    Friend WithEvents SaveMenuButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents pmSave As DevExpress.XtraBars.PopupMenu
    Friend WithEvents pmPrint As DevExpress.XtraBars.PopupMenu
    Friend WithEvents PrintMenuButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ProfileButtonItem As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents pmCurrentProfile As DevExpress.XtraBars.PopupMenu
    Friend WithEvents ChangeFloatingObjectFillColorItem1 As DevExpress.XtraRichEdit.UI.ChangeFloatingObjectFillColorItem
    Friend WithEvents SaveToPDFButtonItem As DevExpress.XtraBars.BarButtonItem
End Class
