' Provides a merge-field insertion dialog whose list of field names narrows as the user types.
' Each keystroke in the search box rebuilds the list from every column of the supplied DataTable.
' The list is sorted by name and keeps only names that start with the typed text, ignoring case.
' The insert action is skipped when that filtered list is empty.
Imports DevExpress.XtraRichEdit.Forms
Imports System.Data

Namespace CustomDialogs
Public Class InsertMergeSource
    Private DataSource As DataTable
    Dim SearchString As String = ""

    Public Sub New(controllerParameters As InsertMergeFieldFormControllerParameters, Datasource As DataTable)
        MyBase.New(controllerParameters)
        Me.DataSource = Datasource
        InitializeComponent()


    End Sub

    ''' <summary>
    ''' KeyPress fires before the text box changes, so the pending text is rebuilt here. A letter,
    ''' digit or punctuation mark is appended, Backspace drops the last character, and any other key
    ''' keeps the previous search text. For example, typing "c" with columns City, Name and Country
    ''' leaves City and Country.
    ''' </summary>
    Private Sub Search_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Search.KeyPress

        If Char.IsLetterOrDigit(e.KeyChar) OrElse Char.IsPunctuation(e.KeyChar) Then
            SearchString = Search.Text + e.KeyChar
        ElseIf (e.KeyChar = ControlChars.Back And Search.Text.Length > 0) Then
            SearchString = Search.Text.Substring(0, Search.Text.Length - 1)
        End If

        Dim FilteredList As New List(Of DevExpress.XtraRichEdit.API.Native.MergeFieldName)
        For Each c As DataColumn In DataSource.Columns
            FilteredList.Add(New DevExpress.XtraRichEdit.API.Native.MergeFieldName(c.ColumnName))
        Next
        FilteredList.Sort(AddressOf SortElements)
        FilteredList = FilteredList.FindAll(AddressOf MatchesSearch)
        lbMergeFields.Enabled = Not (FilteredList.Count = 0)
        lbMergeFields.DataSource = FilteredList
        ' Left unhandled so the key still reaches the text box and appears in it.
        e.Handled = False
    End Sub

    Public Function SortElements(ByVal a As Object, ByVal b As Object) As Integer
        Dim A2 As DevExpress.XtraRichEdit.API.Native.MergeFieldName = DirectCast(a, DevExpress.XtraRichEdit.API.Native.MergeFieldName)
        Dim B2 As DevExpress.XtraRichEdit.API.Native.MergeFieldName = DirectCast(b, DevExpress.XtraRichEdit.API.Native.MergeFieldName)
        If A2.Name > B2.Name Then
            Return 1
        ElseIf A2.Name < B2.Name Then
            Return -1
        End If
        Return 0
    End Function

    Private Function MatchesSearch(ByVal MergeField As DevExpress.XtraRichEdit.API.Native.MergeFieldName) As Boolean
        Return MergeField.Name.ToLower.StartsWith(SearchString.ToLower())
    End Function

    ''' <summary>
    ''' Insertion is blocked only when a filter has been applied and matched nothing; with no list
    ''' source assigned, the base behavior runs.
    ''' </summary>
    Protected Overrides Sub InsertMergeField()
        If IsNothing(lbMergeFields.DataSource) Then
            MyBase.InsertMergeField()
        Else
            Dim Fields As List(Of DevExpress.XtraRichEdit.API.Native.MergeFieldName)
            Fields = CType(lbMergeFields.DataSource, List(Of DevExpress.XtraRichEdit.API.Native.MergeFieldName))

            If Fields.Count <> 0 Then
                MyBase.InsertMergeField()
            End If
        End If

    End Sub
End Class
End Namespace
