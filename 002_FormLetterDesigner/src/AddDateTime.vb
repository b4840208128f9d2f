Public Class AddDateTime

    ''' <summary>
    ''' Lists one moment in several date and time forms, the first one chosen.
    ''' </summary>
    Private Sub AddDateTime_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim Current As Date = Now

        For Each DateFormat As String In New String() {"d", "D", "dd/MM/yyyy", "MMMM d, yyyy", "t", "T", "g", "F"}
            lstDateTime.Items.Add(Current.ToString(DateFormat))
        Next

        lstDateTime.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Inserts the chosen text at the caret of the Editor that opened this dialog (ShowDialog(Me)).
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        If lstDateTime.SelectedIndex <> -1 Then
            Dim ed As Editor = CType(Owner, Editor)
            ed.RichEditControl1.Document.InsertText(ed.RichEditControl1.Document.CaretPosition, CStr(lstDateTime.SelectedItem))
        End If

    End Sub

End Class
