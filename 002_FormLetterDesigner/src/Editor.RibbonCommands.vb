' Connects the editor form's ribbon and rich-edit events to mail merge, printing, page layout and
' formatting. The merge-source menu is rebuilt from the current profile each time it opens. Each
' button carries its source ID in its Name, so the click handler can pass that ID to
' ReloadMailMerge. The built-in insert-merge-field form is replaced by the searchable dialog,
' which is fed the mail-merge DataTable. Several handlers read Config.CurrentProfile, so Config
' must be set before the ribbon is used.
Imports DevExpress.XtraBars
Imports DevExpress.XtraRichEdit.API.Native
Imports System.Drawing.Printing
Imports DevExpress.XtraRichEdit.API
Imports Business
Imports DevExpress.Utils.Frames
Imports DevExpress.Office.History
Imports DevExpress.XtraRichEdit.UI
Imports DevExpress.XtraRichEdit

Partial Public Class Editor
    Inherits System.Windows.Forms.Form

#Region "Designer Files"


    ''' <summary>
    ''' Contextual ribbon categories whose visibility SelectionChanged keeps in step with the
    ''' current selection.
    ''' </summary>
    Friend WithEvents FloatingPictureToolsRibbonPageCategory1 As FloatingPictureToolsRibbonPageCategory
    Friend WithEvents TableToolsRibbonPageCategory1 As TableToolsRibbonPageCategory
    Friend WithEvents HeaderFooterToolsRibbonPageCategory1 As HeaderFooterToolsRibbonPageCategory
#End Region

    Private Config As ConfigurationOptions

    ''' <summary>
    ''' Runs when the submenu fetches its items. Old links are cleared first so that reopening the
    ''' menu does not stack duplicate buttons. The button for the source already selected is
    ''' disabled. Without a current profile, only an error is shown and the existing items stay as
    ''' they were.
    ''' </summary>
    Private Sub MergeFieldSourceItem_GetItemData(sender As Object, e As System.EventArgs) Handles MergeFieldSourceItem.GetItemData
        If IsNothing(Config.CurrentProfile) Then
            MessageBox.Show("A Default Profile has not be specified in options. Please Open options and make sure one is selected.", "No Default Profile", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Me.MergeFieldSourceItem.ClearLinks()

        For Each MergeSource As MergeFieldSource In Config.CurrentProfile.MergeSources
            Dim MergeSourceButton As New BarButtonItem
            MergeSourceButton.Name = MergeSource.ID
            MergeSourceButton.Caption = MergeSource.Name
            If MergeSource.ID = SelectedMergeFieldSource Then
                MergeSourceButton.Enabled = False
            End If
            AddHandler MergeSourceButton.ItemClick, AddressOf MergeFieldSourceItem_SubItemClick

            Me.MergeFieldSourceItem.AddItem(MergeSourceButton)
        Next

    End Sub

    ''' <summary>
    ''' Attached with AddHandler because the buttons are created at run time; the source ID stored
    ''' in the button's Name selects the data to reload.
    ''' </summary>
    Public Sub MergeFieldSourceItem_SubItemClick(sender As Object, e As EventArgs)

        Dim EventArg As ItemClickEventArgs = CType(e, ItemClickEventArgs)
        If IsNothing(EventArg.Item) Then Exit Sub

        Dim BarButton As BarButtonItem = CType(EventArg.Item, BarButtonItem)
        Me.ReloadMailMerge(BarButton.Name)

    End Sub

    Private Sub PrintMenuButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles PrintMenuButtonItem.ItemClick
        Me.RichEditControl1.ShowPrintDialog()
        ' With the profile's PDF output on, every print also writes the PDF.
        If Config.CurrentProfile.OutputPDF Then
            ' The profile derives the PDF path from the document's current file name.
            Me.RichEditControl1.ExportToPdf(Config.CurrentProfile.GetOutputPDFFilePath(RichEditControl1.Options.DocumentSaveOptions.CurrentFileName))
        End If
    End Sub

    ''' <summary>
    ''' With the caret in a merge field's code, the right-click menu offers the field formats.
    ''' </summary>
    Private Sub RichEditControl1_PopupMenuShowing(sender As Object, e As PopupMenuShowingEventArgs) Handles RichEditControl1.PopupMenuShowing
        Dim Doc As Document = RichEditControl1.Document
        ' Every field whose code range holds the caret adds its own pair of items, so a caret
        ' inside nested field codes gets one pair for each enclosing field.
        For Each f As Field In Doc.Fields
            If f.CodeRange.Contains(Doc.CaretPosition) Then
                e.Menu.Items.Add(New CustomContextMenuItem(Doc, FormatTypes.Date1.Caption, FormatTypes.Date1, f.CodeRange))
                e.Menu.Items.Add(New CustomContextMenuItem(Doc, FormatTypes.Currency1.Caption, FormatTypes.Currency1, f.CodeRange))
            End If
        Next
    End Sub

    Private Sub RichEditControl1_SelectionChanged(sender As Object, e As EventArgs) Handles RichEditControl1.SelectionChanged
        TableToolsRibbonPageCategory1.Visible = RichEditControl1.IsSelectionInTable()
        FloatingPictureToolsRibbonPageCategory1.Visible = RichEditControl1.IsFloatingObjectSelected
        HeaderFooterToolsRibbonPageCategory1.Visible = RichEditControl1.IsSelectionInHeaderOrFooter
    End Sub

    Private Sub RefreshMergeSourceItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles RefreshMergeSourceItem.ItemClick
        ReloadMailMerge(SelectedMergeFieldSource)
    End Sub

    Private Sub DateTimeButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles DateTimeButtonItem.ItemClick
        Using AddDate As New AddDateTime()
            AddDate.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The rule is a one-cell table whose style draws only a top border. The styles must exist
    ''' before the name lookup below, so CreateTableStyles runs first unless an earlier rule made them.
    ''' </summary>
    Private Sub AddHorizontalRule_ItemClick(sender As Object, e As ItemClickEventArgs) Handles AddHorizontalLine.ItemClick
        Dim position As DocumentPosition = RichEditControl1.Document.CaretPosition
        ' BeginUpdateDocument returns the part of the document that holds the caret, such as the
        ' body or a header, so the rule is inserted there. EndUpdateDocument must close that same
        ' sub-document.
        Dim subDoc As SubDocument = position.BeginUpdateDocument()
        ' The lookup returns Nothing until the styles have been added once, so they are created
        ' only for the first rule in a document.
        If IsNothing(RichEditControl1.Document.TableStyles("HorizontalLineTable")) Then CreateTableStyles()
        Dim table As Table = subDoc.Tables.Add(position, 1, 1, AutoFitBehaviorType.AutoFitToWindow)
        ' The Finally block makes EndUpdate balance BeginUpdate even if assigning the style
        ' throws.
        Try
            table.BeginUpdate()
            table.Style = RichEditControl1.Document.TableStyles("HorizontalLineTable")
        Finally
            table.EndUpdate()
        End Try
        position.EndUpdateDocument(subDoc)
    End Sub

    ''' <summary>
    ''' Adds two styles. The first is a plain base with Verdana, single spacing and left alignment.
    ''' The second, HorizontalLineTable, inherits from it and turns off every border except a single
    ''' top line of thickness 1. The caller checks for that style first, so this runs once per
    ''' document.
    ''' </summary>
    Private Sub CreateTableStyles()

        ' Create the base cell style
        Dim cellStyle As TableStyle = RichEditControl1.Document.TableStyles.CreateNew()
        cellStyle.LineSpacingType = ParagraphLineSpacing.Single
        cellStyle.FontName = "Verdana"
        cellStyle.Alignment = ParagraphAlignment.Left
        cellStyle.Name = "MyTableGridNormal"
        RichEditControl1.Document.TableStyles.Add(cellStyle)

        ' Create the table style
        Dim highlight As TableStyle = RichEditControl1.Document.TableStyles.CreateNew()
        highlight.Parent = cellStyle
        ' Set borders
        Dim tableBorders As TableBorders = highlight.TableBorders
        tableBorders.Bottom.LineStyle = TableBorderLineStyle.None
        tableBorders.Left.LineStyle = TableBorderLineStyle.None
        tableBorders.Right.LineStyle = TableBorderLineStyle.None
        tableBorders.InsideVerticalBorder.LineStyle = TableBorderLineStyle.None
        tableBorders.InsideHorizontalBorder.LineStyle = TableBorderLineStyle.None
        tableBorders.Top.LineStyle = TableBorderLineStyle.Single

        tableBorders.Top.LineThickness = 1.0F

        ' Transparent cells stop the rule from showing as a filled block, leaving only the top
        ' border visible.
        highlight.CellBackgroundColor = Color.Transparent
        highlight.Name = "HorizontalLineTable"
        RichEditControl1.Document.TableStyles.Add(highlight)
    End Sub

    Private Sub CustomMarginsBarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs) Handles CustomMarginsBarButtonItem.ItemClick
        Try
            ' Runs the editor's own page-margins dialog through its command; any exception is
            ' reported in a message box instead of propagating.
            Dim PageSetupCommand As DevExpress.Utils.Commands.Command = RichEditControl1.CreateCommand(DevExpress.XtraRichEdit.Commands.RichEditCommandId.ShowPageMarginsSetupForm)
            PageSetupCommand.Execute()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub richEditControl1_InsertMergeFieldFormShowing(ByVal sender As Object, ByVal e As DevExpress.XtraRichEdit.InsertMergeFieldFormShowingEventArgs) Handles RichEditControl1.InsertMergeFieldFormShowing
        Try
            ' The mail-merge data source is cast to DataTable; a source of another type throws
            ' here and is reported by the Catch block.
            Using InsertMergeSourceDialog As New CustomDialogs.InsertMergeSource(e.ControllerParameters, CType(RichEditControl1.Options.MailMerge.DataSource, System.Data.DataTable))
                e.DialogResult = InsertMergeSourceDialog.ShowDialog()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "An Error Occured", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            ' Set in Finally so the built-in form stays suppressed even when the custom dialog
            ' fails to open.
            e.Handled = True
        End Try
    End Sub
End Class
