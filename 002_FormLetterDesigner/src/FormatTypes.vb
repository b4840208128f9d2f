''' <summary>
''' Holds the shared format choices offered to the menu; each pairs a display caption with the field
''' switch text that is inserted into or substituted in a document.
''' </summary>
Public Class FormatTypes

    Public Shared Date1 As New FormatType With {.Caption = "Date (eg. 26/05/2012)",
                                                  .FormatText = "\@ ""dd/MM/yyyy"""}

    Public Shared Currency1 As New FormatType With {.Caption = "Currency (eg. $1,420.00)",
                                                      .FormatText = "\# ""$#,##0.00"""}

    Public Class FormatType
        Public Caption As String
        Public FormatText As String
    End Class
End Class
