''' <summary>
''' RTF exporter options that report the custom X1 format ID instead of the standard RTF format.
''' </summary>
Public Class X1RtfDocumentExporterOptions
   Inherits DevExpress.XtraRichEdit.Export.RtfDocumentExporterOptions

   Protected Overrides ReadOnly Property Format As DevExpress.XtraRichEdit.DocumentFormat
      Get
         Return X1RtfDocumentFormat.Id
      End Get
   End Property

   Public Sub New()
      MyBase.New()
   End Sub
End Class
