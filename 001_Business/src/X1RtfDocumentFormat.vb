' Holds the shared DocumentFormat ID reported by the custom RTF importer, exporter and both option
' classes.
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.Import
Imports DevExpress.XtraRichEdit.Export
Imports DevExpress.Office
Imports DevExpress.XtraRichEdit.Internal
Imports DevExpress.XtraRichEdit.Services
Public Class X1RtfDocumentFormat
   Public Shared ReadOnly Id As New DocumentFormat(200)

   Public Sub New()
   End Sub

End Class
