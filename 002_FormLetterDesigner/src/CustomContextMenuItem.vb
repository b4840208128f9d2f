' Context-menu entry that, when clicked, writes a stored format switch into a stored range of a
' rich-edit document.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraRichEdit.API.Native
Imports System.Windows.Forms
Imports System.Text.RegularExpressions
Public Class CustomContextMenuItem
    Inherits DXMenuItem

    #Region "Fields"
    Private ReadOnly document As Document
    Private ReadOnly range As DocumentRange
    Private ReadOnly selectedFormat As FormatTypes.FormatType

    #End Region

    #Region "Constructor"

    Public Sub New(ByVal document As Document, _
                   ByVal caption As String, _
                   ByVal FormatType As FormatTypes.FormatType, _
                   ByVal range As DocumentRange)

        MyBase.New(caption)
        Me.document = document
        Me.range = range
        Me.selectedFormat = FormatType

    End Sub

    #End Region

    #Region "Protected methods"
    Protected Overrides Sub OnClick()

        Dim Ftext As String = document.GetText(range)

        'this line does the actual smartmail field insert to the document
        If Not Ftext.Contains("\@") And Not Ftext.Contains("\#") Then
            ' Neither \@ nor \# is present, so the switch is appended at the range end with no
            ' separating space: MERGEFIELD Total becomes MERGEFIELD Total\# "$#,##0.00".
            Dim EndPos As DocumentPosition = range.End
            document.InsertText(EndPos, selectedFormat.FormatText)
        Else
            ' The pattern matches a backslash, any one character, a space and the shortest quoted
            ' text, so each such switch in the range, e.g. \@ "MM/yy", is replaced by the chosen
            ' one.
            Dim myRegex As Regex = New Regex("(\\. "".*?"")")
            document.Replace(range, myRegex.Replace(Ftext, selectedFormat.FormatText))
        End If

    End Sub
    #End Region

End Class
