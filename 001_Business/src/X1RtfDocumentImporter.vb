' Loads RTF into a rich edit document under the custom X1 format ID. LoadDocument reads the whole
' stream as text and removes the automatic spacing control words in FormatInputText. It then hands
' the text to the model as RTF content. Register adds an instance to the import manager service
' when the provider offers one.
Imports System.IO
Imports System.Text.RegularExpressions
Imports DevExpress.Office
Imports DevExpress.Office.Import
Imports DevExpress.Office.Internal
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.Internal
Imports DevExpress.XtraRichEdit.Model
Public Class X1RtfDocumentImporter
    Implements IImporter(Of DocumentFormat, Boolean)

#Region "IImporter implementation"
    Public ReadOnly Property Filter As FileDialogFilter Implements IImporter(Of DocumentFormat, Boolean).Filter
        Get
            Return X1RtfDocumentExporter._filter
        End Get
    End Property


    Public ReadOnly Property Format As DocumentFormat Implements IImporter(Of DocumentFormat, Boolean).Format
        Get
            Return X1RtfDocumentFormat.Id
        End Get
    End Property

    Public Function SetupLoading() As IImporterOptions Implements IImporter(Of DocumentFormat, Boolean).SetupLoading
        Return New X1RtfDocumentImporterOptions()
    End Function

    Public Function LoadDocument(ByVal documentModel As IDocumentModel, ByVal stream As Stream, ByVal options As IImporterOptions) As Boolean Implements IImporter(Of DocumentFormat, Boolean).LoadDocument
        Dim docXML As String
        ' The whole stream is read into memory, and disposing the reader closes the caller's
        ' stream.
        Using sr As New StreamReader(stream)
            docXML = sr.ReadToEnd()
        End Using
        docXML = FormatInputText(docXML)
        Dim dm As DocumentModel = DirectCast(documentModel, DocumentModel)
        dm.InternalAPI.SetDocumentRtfContent(docXML)

        ' Returns True whenever it finishes. Unlike the exporter, it has no catch, so failures
        ' propagate to the caller.
        Return True
    End Function

#End Region

    Private Shared Function FormatInputText(ByVal RtfText As String) As String
        ' Removes every \sbauto1 and \saauto1, e.g. "\sbauto1\sb100" becomes "\sb100", so the
        ' explicit spacing values remain.
        Dim SpacingRegEx As New Regex("(\\sbauto1|\\saauto1)")
        Dim Str As String = SpacingRegEx.Replace(RtfText, "")
        Return Str
    End Function

    ''' <summary>
    ''' Does nothing when the provider or the import manager service is missing.
    ''' </summary>
    Public Shared Sub Register(ByVal provider As IServiceProvider)
        If provider Is Nothing Then
            Return
        End If
        Dim manager As IDocumentImportManagerService = TryCast(provider.GetService(GetType(IDocumentImportManagerService)), IDocumentImportManagerService)
        If manager Is Nothing Then
            Return
        End If
        manager.RegisterImporter(New X1RtfDocumentImporter())
    End Sub
End Class
