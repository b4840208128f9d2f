' Saves a rich edit document under the custom X1 format ID as rewritten RTF text. SaveDocument
' reads the model's RTF, passes it through FormatRTFText, and writes the result to the stream.
' Register adds an instance to the export manager service when the provider offers one.
Imports System.IO
Imports System.Text.RegularExpressions
Imports DevExpress.Office
Imports DevExpress.Office.Export
Imports DevExpress.Office.Internal
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports DevExpress.XtraRichEdit.Export
Imports DevExpress.XtraRichEdit.Internal
Imports DevExpress.XtraRichEdit.Model

Public Class X1RtfDocumentExporter
   Implements IExporter(Of DocumentFormat, Boolean)

   ''' <summary>
   ''' Shared so the importer reports the same "rtf" filter entry.
   ''' </summary>
   Public Shared ReadOnly _filter As New FileDialogFilter("Rich Text Document - Tango Compatible", "rtf")

   Public ReadOnly Property Filter As FileDialogFilter Implements IExporter(Of DocumentFormat, Boolean).Filter
      Get
         Return _filter
      End Get
   End Property

   Public ReadOnly Property Format As DocumentFormat Implements IExporter(Of DocumentFormat, Boolean).Format
      Get
         Return X1RtfDocumentFormat.Id
      End Get
   End Property

   Public Function SetupSaving() As IExporterOptions Implements IExporter(Of DocumentFormat, Boolean).SetupSaving
      Return New X1RtfDocumentExporterOptions()
   End Function

   Public Function SaveDocument(ByVal documentModel As IDocumentModel, ByVal stream As Stream, ByVal options As IExporterOptions) As Boolean Implements IExporter(Of DocumentFormat, Boolean).SaveDocument

      Try
         Dim dm As DocumentModel
         dm = DirectCast(documentModel, DocumentModel)
         ' Changes the model's option before its RTF is read and does not restore it afterwards.
         dm.MailMergeOptions.ViewMergedData = False
         Dim s As String = FormatRTFText(dm.InternalAPI.RtfText)
         ' Disposing the writer also closes the caller's stream. Any exception in this block makes
         ' the save return False.
         Using sw As New StreamWriter(stream)
            sw.Write(s)
         End Using
      Catch ex As Exception
         Return False
      End Try
      Return True
   End Function

   Private Shared Function FormatRTFText(ByVal RtfText As String) As String
      ' Finds fields whose result text starts with "<<" or the escaped «. It rewrites both
      ' delimiters to \'ab and \'bb, e.g. "{\fldrslt{<<X>>}}}" becomes "{\fldrslt{\'abX\'bb}}}".
      Dim FieldRegexObj As New Regex("(\{\\field\{\\\*\\fldinst\{.*?\}\}\{\\fldrslt\{.*?)(\<\<|\\u171\\'ab)(.*?)(\>\>|\\u187\\'bb)(\}\}\})")
      Dim FieldReplacement As String = "$1\'ab$3\'bb$5"
      Dim EmptyRegEx As New Regex("(\{\\field\{\\\*\\fldinst\{.*?\}\}\{\\fldrslt\{.*?\}\}\})")
      ' Puts a CR before each complete field group and a CR LF after it.
      Dim EmptyReplacement As String = String.Format("{0}$1{0}{1}", vbCr, vbLf)

      ' Adds a line break after each ";}". RTF readers ignore plain CR LF, so only the text layout
      ' changes.
      Dim SpaceParagraphsRegEx As New Regex("(;\})")
      Dim SpaceRepalcement As String = String.Format("$1{0}{1}", vbCr, vbLf)

      Dim Str As String
      Str = SpaceParagraphsRegEx.Replace(RtfText, SpaceRepalcement)
      ' Runs after the line breaks are added. Because "." does not match a line feed, a field
      ' containing ";}" is not matched.
      Str = FieldRegexObj.Replace(Str, FieldReplacement)
      Str = EmptyRegEx.Replace(Str, EmptyReplacement)

      Return Str
   End Function

   ''' <summary>
   ''' Does nothing when the provider or the export manager service is missing.
   ''' </summary>
   Public Shared Sub Register(ByVal provider As IServiceProvider)
      If provider Is Nothing Then
         Return
      End If
      Dim manager As IDocumentExportManagerService = TryCast(provider.GetService(GetType(IDocumentExportManagerService)), IDocumentExportManagerService)
      If manager Is Nothing Then
         Return
      End If
      manager.RegisterExporter(New X1RtfDocumentExporter())
   End Sub
End Class
