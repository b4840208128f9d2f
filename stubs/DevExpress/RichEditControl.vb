' Stand-in for the DevExpress RichEditControl, on Mono's RichTextBox. No pictures, headers or
' character formatting of its own: merge fields show as their code in braces, tables as rule lines.
' Only the types and members the project's files use.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports System.IO.Compression
Imports System.Text.RegularExpressions
Imports DevExpress.Office.Export
Imports DevExpress.Office.Import
Imports DevExpress.Office.Internal
Imports DevExpress.XtraRichEdit.API.Native

Namespace DevExpress.XtraRichEdit

    Public Class RichEditMailMergeOptions
        Public Property DataSource As Object
    End Class

    Public Class DocumentSaveOptions
        Public Property CurrentFileName As String = ""
        Public Property DefaultFileName As String = ""
    End Class

    Public Class RichEditControlOptions
        Public ReadOnly MailMerge As New RichEditMailMergeOptions
        Public ReadOnly DocumentSaveOptions As New DocumentSaveOptions
    End Class

    Public Class InsertMergeFieldFormShowingEventArgs
        Inherits EventArgs
        Public ReadOnly Property ControllerParameters As Forms.InsertMergeFieldFormControllerParameters
        Public Property Handled As Boolean
        Public Property DialogResult As DialogResult

        Public Sub New(ByVal controllerParameters As Forms.InsertMergeFieldFormControllerParameters)
            Me.ControllerParameters = controllerParameters
        End Sub
    End Class

    Public Class RichEditPopupMenu
        Public ReadOnly Items As New List(Of Utils.Menu.DXMenuItem)
    End Class

    Public Class PopupMenuShowingEventArgs
        Inherits EventArgs
        Public ReadOnly Property Menu As RichEditPopupMenu

        Public Sub New(ByVal menu As RichEditPopupMenu)
            Me.Menu = menu
        End Sub
    End Class

    Public Class RichEditControl
        Inherits RichTextBox
        Implements IServiceProvider, IDocumentImportManagerService, IDocumentExportManagerService

        Private ReadOnly importers As New Dictionary(Of DocumentFormat, IImporter(Of DocumentFormat, Boolean))
        Private ReadOnly exporters As New Dictionary(Of DocumentFormat, IExporter(Of DocumentFormat, Boolean))
        Private ReadOnly model As Model.DocumentModel
        ''' <summary>
        ''' Margins live on the control in hundredths of an inch, one inch on each side to start,
        ''' and serve only PDF export, printing and the margins form; DevExpress keeps margins on
        ''' each section of the document.
        ''' </summary>
        Private margins As New Margins(100, 100, 100, 100)
        Private lastCaret As Integer = -1
        Public ReadOnly Property Document As Document
        Public ReadOnly Property Options As New RichEditControlOptions
        ''' <summary>
        ''' Both flags are fixed at False, as this stub has no floating objects, headers or footers;
        ''' DevExpress reports them for the current selection.
        ''' </summary>
        Public ReadOnly Property IsFloatingObjectSelected As Boolean = False
        Public ReadOnly Property IsSelectionInHeaderOrFooter As Boolean = False
        Public Event DocumentLoaded As EventHandler
        Public Event InsertMergeFieldFormShowing As EventHandler(Of InsertMergeFieldFormShowingEventArgs)
        Public Event PopupMenuShowing As EventHandler(Of PopupMenuShowingEventArgs)

        Public Sub New()
            Document = New Document(Me)
            model = New Model.DocumentModel(Me)
            ContextMenuStrip = New ContextMenuStrip
            AddHandler ContextMenuStrip.Opening, AddressOf ContextMenuOpening
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then ContextMenuStrip.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Public Shadows Function GetService(ByVal serviceType As Type) As Object Implements IServiceProvider.GetService
            If serviceType Is GetType(IDocumentImportManagerService) Or serviceType Is GetType(IDocumentExportManagerService) Then Return Me
            Return MyBase.GetService(serviceType)
        End Function

        Public Sub RegisterImporter(ByVal importer As IImporter(Of DocumentFormat, Boolean)) Implements IDocumentImportManagerService.RegisterImporter
            importers(importer.Format) = importer
        End Sub

        Public Sub RegisterExporter(ByVal exporter As IExporter(Of DocumentFormat, Boolean)) Implements IDocumentExportManagerService.RegisterExporter
            exporters(exporter.Format) = exporter
        End Sub

#Region "Load and save"

        Public Sub LoadDocument(ByVal fileName As String)
            Dim formats As New Dictionary(Of String, DocumentFormat) From {{".txt", DocumentFormat.PlainText}, {".htm", DocumentFormat.Html}, {".html", DocumentFormat.Html},
                {".mht", DocumentFormat.Mht}, {".docx", DocumentFormat.OpenXml}, {".odt", DocumentFormat.OpenDocument}, {".xml", DocumentFormat.WordML}}
            Dim format As DocumentFormat
            If Not formats.TryGetValue(Path.GetExtension(fileName).ToLower(), format) Then format = DocumentFormat.Rtf
            LoadDocument(fileName, format)
        End Sub

        Public Sub LoadDocument(ByVal fileName As String, ByVal format As DocumentFormat)
            If importers.ContainsKey(format) Then
                Dim options As IImporterOptions = importers(format).SetupLoading()
                options.SourceUri = fileName
                Using stream As New FileStream(fileName, FileMode.Open, FileAccess.Read)
                    importers(format).LoadDocument(model, stream, options)
                End Using
            ElseIf format.Equals(DocumentFormat.Rtf) Then
                RtfWriter.Read(Me, File.ReadAllText(fileName))
            Else
                ' With no importer registered, a format other than RTF comes in as bare text and
                ' any tables are forgotten, where DevExpress imports the format with its
                ' formatting.
                Document.Tables.Clear()
                Text = TextOf(fileName, format)
            End If
            Options.DocumentSaveOptions.CurrentFileName = fileName
            RaiseEvent DocumentLoaded(Me, EventArgs.Empty)
        End Sub

        Public Sub SaveDocument(ByVal fileName As String, ByVal format As DocumentFormat)
            If exporters.ContainsKey(format) Then
                Using stream As New FileStream(fileName, FileMode.Create)
                    exporters(format).SaveDocument(model, stream, exporters(format).SetupSaving())
                End Using
            ElseIf format.Equals(DocumentFormat.PlainText) Then
                File.WriteAllText(fileName, Text)
            Else
                ' Any other format with no exporter is written as RTF whatever the file's name, so
                ' an Html or OpenXml save gives RTF text; DevExpress writes the format asked for.
                File.WriteAllText(fileName, RtfWriter.Write(Me))
            End If
            Options.DocumentSaveOptions.CurrentFileName = fileName
        End Sub

        ''' <summary>The text of the formats that are opened as text only.</summary>
        Private Shared Function TextOf(ByVal fileName As String, ByVal format As DocumentFormat) As String
            Select Case True
                Case format.Equals(DocumentFormat.Html), format.Equals(DocumentFormat.Mht)
                    Dim s As String = File.ReadAllText(fileName)
                    If format.Equals(DocumentFormat.Mht) Then s = Regex.Replace(s, "=\r?\n", "").Replace("=3D", "=")
                    s = Regex.Replace(s, "(?is)^.*?<body[^>]*>|<(script|style)[^>]*>.*?</\1>", "")
                    s = Regex.Replace(Regex.Replace(s, "\s+", " "), "(?i)<br\s*/?>|</(p|div|h\d|li|tr)>", vbLf)
                    Return Net.WebUtility.HtmlDecode(Regex.Replace(s, "<[^>]*>", "")).Trim()
                Case format.Equals(DocumentFormat.OpenXml), format.Equals(DocumentFormat.OpenDocument)
                    Using zip As ZipArchive = ZipFile.OpenRead(fileName)
                        Dim part As String = If(format.Equals(DocumentFormat.OpenXml), "word/document.xml", "content.xml")
                        Using reader As New StreamReader(zip.GetEntry(part).Open())
                            Return Paragraphs(reader.ReadToEnd())
                        End Using
                    End Using
                Case format.Equals(DocumentFormat.WordML)
                    Return Paragraphs(File.ReadAllText(fileName))
                Case Else
                    Return File.ReadAllText(fileName)
            End Select
        End Function

        ''' <summary>One line a paragraph: Word's p elements with their t runs, or OpenDocument's p and h.</summary>
        Private Shared Function Paragraphs(ByVal xml As String) As String
            Dim lines = From p As XElement In XDocument.Parse(xml).Descendants()
                        Where p.Name.LocalName = "p" Or p.Name.LocalName = "h"
                        Select If(p.Name.NamespaceName.Contains("opendocument"), p.Value,
                                  String.Concat(From t As XElement In p.Descendants() Where t.Name.LocalName = "t" Select t.Value))
            Return String.Join(vbLf, lines)
        End Function

#End Region

#Region "Output"

        Public Sub ExportToPdf(ByVal fileName As String)
            PdfWriter.Write(fileName, Text, margins)
        End Sub

        Public Sub ShowPrintDialog()
            Using doc As New PrintDocument, dialog As New PrintDialog With {.Document = doc, .UseEXDialog = True}
                doc.DefaultPageSettings.Margins = margins
                If dialog.ShowDialog(FindForm()) <> DialogResult.OK Then Return
                ' Only the text is printed, in the control's font, with a rule line drawn across;
                ' DevExpress prints the document with its formatting.
                Dim lines() As String = Text.Split(ControlChars.Lf)
                Dim index As Integer = 0
                AddHandler doc.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                              ' Mono's printer Graphics draws in points whatever PageUnit says; margins come in hundredths of an inch.
                                              e.Graphics.PageUnit = GraphicsUnit.Point
                                              Dim bounds As RectangleF = RectangleF.FromLTRB(e.MarginBounds.Left * 0.72F, e.MarginBounds.Top * 0.72F, e.MarginBounds.Right * 0.72F, e.MarginBounds.Bottom * 0.72F)
                                              Dim y As Single = bounds.Top
                                              Do While index < lines.Length
                                                  Dim size As SizeF = e.Graphics.MeasureString(lines(index), Font, bounds.Width)
                                                  If y + size.Height > bounds.Bottom And y > bounds.Top Then Exit Do
                                                  If lines(index) = RtfWriter.Rule Then
                                                      e.Graphics.DrawLine(Pens.Black, bounds.Left, y + size.Height / 2, bounds.Right, y + size.Height / 2)
                                                  Else
                                                      e.Graphics.DrawString(lines(index), Font, Brushes.Black, New RectangleF(bounds.Left, y, bounds.Width, 0))
                                                  End If
                                                  y += size.Height
                                                  index += 1
                                              Loop
                                              e.HasMorePages = index < lines.Length
                                          End Sub
                doc.Print()
            End Using
        End Sub

        Public Function CreateCommand(ByVal commandId As Commands.RichEditCommandId) As Utils.Commands.Command
            ' The command id is ignored: every command opens the margins form, while DevExpress
            ' builds the command the id names.
            Return New Utils.Commands.Command(AddressOf ShowPageMarginsSetupForm)
        End Function

        ''' <summary>Page setup for the margins, in inches; Mono's own page setup needs a printer.</summary>
        Private Sub ShowPageMarginsSetupForm()
            Dim names() As String = {"Left", "Right", "Top", "Bottom"}
            Dim values() As Integer = {margins.Left, margins.Right, margins.Top, margins.Bottom}
            Dim boxes As New List(Of NumericUpDown)
            Using form As New Form With {.Text = "Page Setup", .FormBorderStyle = FormBorderStyle.FixedDialog, .ClientSize = New Size(220, 160), .MinimizeBox = False, .MaximizeBox = False}
                For i As Integer = 0 To 3
                    form.Controls.Add(New Label With {.Text = names(i) & " (in):", .Location = New Point(10, 14 + i * 28), .AutoSize = True})
                    boxes.Add(New NumericUpDown With {.DecimalPlaces = 2, .Increment = 0.1D, .Maximum = 5, .Value = values(i) / 100D, .Location = New Point(100, 10 + i * 28), .Width = 100})
                Next
                Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(40, 125)}
                Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(125, 125)}
                form.Controls.AddRange(boxes.ToArray())
                form.Controls.AddRange({ok, cancel})
                form.AcceptButton = ok
                form.CancelButton = cancel
                If form.ShowDialog(FindForm()) = DialogResult.OK Then
                    margins = New Margins(CInt(boxes(0).Value * 100), CInt(boxes(1).Value * 100), CInt(boxes(2).Value * 100), CInt(boxes(3).Value * 100))
                End If
            End Using
        End Sub

#End Region

#Region "Selection, merge fields and menu"

        ''' <summary>True while the caret is on a table's rule line.</summary>
        Public Function IsSelectionInTable() As Boolean
            Dim t As String = Text
            Dim p As Integer = Math.Min(SelectionStart, t.Length)
            Dim first As Integer = If(p = 0, 0, t.LastIndexOf(ControlChars.Lf, p - 1) + 1)
            Dim last As Integer = t.IndexOf(ControlChars.Lf, p)
            Return t.Substring(first, If(last < 0, t.Length, last) - first) = RtfWriter.Rule
        End Function

        Public Sub ShowInsertMergeFieldForm()
            Dim e As New InsertMergeFieldFormShowingEventArgs(New Forms.InsertMergeFieldFormControllerParameters(Me))
            RaiseEvent InsertMergeFieldFormShowing(Me, e)
            If Not e.Handled Then
                Using form As New Forms.InsertMergeFieldForm(e.ControllerParameters)
                    e.DialogResult = form.ShowDialog(FindForm())
                End Using
            End If
        End Sub

        ''' <summary>Mono's box tells no selection change of its own, so the caret is checked after each key and click.</summary>
        Protected Overrides Sub OnSelectionChanged(ByVal e As EventArgs)
            lastCaret = SelectionStart
            MyBase.OnSelectionChanged(e)
        End Sub

        Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
            MyBase.OnKeyUp(e)
            If SelectionStart <> lastCaret Then OnSelectionChanged(EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If SelectionStart <> lastCaret Then OnSelectionChanged(EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            ' A right click moves the caret, so the menu is about the place clicked.
            If e.Button = MouseButtons.Right And SelectionLength = 0 Then SelectionStart = GetCharIndexFromPosition(e.Location)
            MyBase.OnMouseDown(e)
        End Sub

        Private Sub ContextMenuOpening(ByVal sender As Object, ByVal e As CancelEventArgs)
            ' The menu starts empty, so only items added by PopupMenuShowing handlers appear and
            ' an empty menu is not opened; DevExpress fills the menu with its own commands before
            ' raising the event.
            Dim menu As New RichEditPopupMenu
            RaiseEvent PopupMenuShowing(Me, New PopupMenuShowingEventArgs(menu))
            XtraBars.Menus.Drop(ContextMenuStrip.Items)
            For Each item As Utils.Menu.DXMenuItem In menu.Items
                Dim clicked As Utils.Menu.DXMenuItem = item
                ContextMenuStrip.Items.Add(item.Caption, Nothing, Sub() clicked.RaiseClick())
            Next
            e.Cancel = ContextMenuStrip.Items.Count = 0
        End Sub

#End Region

    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.Commands

    Public Enum RichEditCommandId
        ShowPageMarginsSetupForm
    End Enum

End Namespace
