' Stand-in for the DevExpress Office import/export framework used by the rich text editor.
' Only the types and members the project's files use.
Imports System.IO

Namespace DevExpress.Office

    Public Interface IDocumentModel
    End Interface

    Public Class FileDialogFilter
        ''' <summary>
        ''' Both arguments are dropped in this stub; DevExpress keeps them as the filter's
        ''' description and extensions.
        ''' </summary>
        Public Sub New(ByVal description As String, ByVal extension As String)
        End Sub
    End Class

End Namespace

Namespace DevExpress.Office.Import

    Public Interface IImporterOptions
        Property SourceUri As String
    End Interface

    Public Interface IImporter(Of TFormat, TResult)
        ReadOnly Property Filter As FileDialogFilter
        ReadOnly Property Format As TFormat
        Function SetupLoading() As IImporterOptions
        Function LoadDocument(ByVal documentModel As IDocumentModel, ByVal stream As Stream, ByVal options As IImporterOptions) As TResult
    End Interface

End Namespace

Namespace DevExpress.Office.Export

    Public Interface IExporterOptions
    End Interface

    Public Interface IExporter(Of TFormat, TResult)
        ReadOnly Property Filter As FileDialogFilter
        ReadOnly Property Format As TFormat
        Function SetupSaving() As IExporterOptions
        Function SaveDocument(ByVal documentModel As IDocumentModel, ByVal stream As Stream, ByVal options As IExporterOptions) As TResult
    End Interface

End Namespace

Namespace DevExpress.Office.Internal

    Public Interface IDocumentImportManagerService
        Sub RegisterImporter(ByVal importer As Import.IImporter(Of XtraRichEdit.DocumentFormat, Boolean))
    End Interface

    Public Interface IDocumentExportManagerService
        Sub RegisterExporter(ByVal exporter As Export.IExporter(Of XtraRichEdit.DocumentFormat, Boolean))
    End Interface

End Namespace

Namespace DevExpress.XtraRichEdit

    Public Structure DocumentFormat
        Private ReadOnly value As Integer

        Public Sub New(ByVal value As Integer)
            Me.value = value
        End Sub

        Public Shared ReadOnly Property PlainText As New DocumentFormat(1)
        Public Shared ReadOnly Property Rtf As New DocumentFormat(2)
        Public Shared ReadOnly Property Html As New DocumentFormat(3)
        Public Shared ReadOnly Property OpenXml As New DocumentFormat(4)
        Public Shared ReadOnly Property Mht As New DocumentFormat(5)
        Public Shared ReadOnly Property WordML As New DocumentFormat(6)
        Public Shared ReadOnly Property OpenDocument As New DocumentFormat(7)
    End Structure

End Namespace

Namespace DevExpress.XtraRichEdit.Import

    Public Class RtfDocumentImporterOptions
        Implements Office.Import.IImporterOptions
        Public Property SourceUri As String Implements Office.Import.IImporterOptions.SourceUri

        Protected Overridable ReadOnly Property Format As DocumentFormat
            Get
                Return DocumentFormat.Rtf
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.Export

    Public Class RtfDocumentExporterOptions
        Implements Office.Export.IExporterOptions

        Protected Overridable ReadOnly Property Format As DocumentFormat
            Get
                Return DocumentFormat.Rtf
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.Model

    Public Class MailMergeOptions
        Public Property ViewMergedData As Boolean
    End Class

    ''' <summary>The control's document as the importers and exporters see it.</summary>
    Public Class DocumentModel
        Implements Office.IDocumentModel
        Public ReadOnly MailMergeOptions As New MailMergeOptions
        Public ReadOnly InternalAPI As InternalAPI

        Friend Sub New(ByVal control As RichEditControl)
            InternalAPI = New InternalAPI(control)
        End Sub
    End Class

    Public Class InternalAPI
        Private ReadOnly control As RichEditControl

        Friend Sub New(ByVal control As RichEditControl)
            Me.control = control
        End Sub

        Public ReadOnly Property RtfText As String
            Get
                Return RtfWriter.Write(control)
            End Get
        End Property

        Public Sub SetDocumentRtfContent(ByVal rtf As String)
            RtfWriter.Read(control, rtf)
        End Sub
    End Class

End Namespace
