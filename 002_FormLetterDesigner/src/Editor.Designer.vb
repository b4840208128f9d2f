Partial Class Editor
    Inherits System.Windows.Forms.Form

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
