' Builds a modal form at runtime with one prompt label and text box for each parameter of the
' given MergeFieldSource. When Ok is clicked, the typed text is written back into the matching
' parameter values. The result is OK only through the Ok button; any other close gives Cancel.
Imports System.Windows.Forms

Public Class UserInputPrompt
    ''' <summary>
    ''' Kept in a field so the Ok button's handler can reach the source being edited.
    ''' </summary>
    Dim MergeFieldSource As MergeFieldSource

    Public Function ShowDialog(ByRef MergeFieldSource As MergeFieldSource) As DialogResult
        Me.MergeFieldSource = MergeFieldSource
        Dim inputForm As New Form
        ' Preset to Cancel so closing the window any other way reports Cancel.
        inputForm.DialogResult = DialogResult.Cancel
        inputForm.Width = 500
        inputForm.Height = 150
        inputForm.AutoScroll = True
        inputForm.AutoSize = True
        inputForm.AutoSizeMode = AutoSizeMode.GrowAndShrink
        inputForm.MinimumSize = New Drawing.Size(500, 150)
        inputForm.MaximumSize = New Drawing.Size(500, 500)
        inputForm.Text = "Please Enter Values"
        inputForm.SizeGripStyle = SizeGripStyle.Hide
        inputForm.StartPosition = FormStartPosition.CenterScreen
        inputForm.MaximizeBox = False
        inputForm.MinimizeBox = False
        inputForm.ShowIcon = False
        inputForm.ShowInTaskbar = False

        Dim l As New Label
        l.Left = 50
        l.Top = 10
        l.Text = "This is a list of the paramters required to execute the query." & Environment.NewLine & _
                 "Please enter a value for each parameter for the query to execute."
        l.AutoSize = True
        inputForm.Controls.Add(l)

        ' Offset1 is the top of each prompt label and Offset2 the top of its text box. Each pair
        ' advances 50 pixels: the first sits at 50/80, the second at 105/130.
        Dim Offset1, Offset2 As Integer
        Offset1 = 50
        Offset2 = 80
        For Each p As Business.MergeFieldSource.Parameter In MergeFieldSource.Parameters
            inputForm.Controls.Add(New Label With {.Left = 50, .Top = Offset1, .Text = p.PromptValue})
            ' The box name drops the parameter name's first character, e.g. "@Id" becomes "Id",
            ' and the Ok handler puts "@" back. An empty parameter name makes Remove throw.
            inputForm.Controls.Add(New TextBox With {.Name = p.Name.Remove(0, 1), .Left = 50, .Top = (Offset2), .Width = 100})
            Offset1 = Offset2 + 25
            Offset2 = Offset1 + 25
        Next

        Dim b As New Button
        b.Text = "Ok"
        b.Left = 350
        b.Width = 100
        ' Places the button one row below the last text box. With no parameters, it lands at 55.
        b.Top = Offset2 - 25
        AddHandler b.Click, Sub(sender As Object, e As EventArgs)
                                For Each c As Control In inputForm.Controls
                                    ' The exact type check means only TextBox controls feed
                                    ' parameter values; labels and the button are skipped.
                                    If c.GetType Is GetType(TextBox) Then
                                        Me.MergeFieldSource.Parameters(Me.MergeFieldSource.GetIndexOfParameter("@" & c.Name)).value = c.Text
                                    End If
                                Next
                                inputForm.DialogResult = DialogResult.OK
                                inputForm.Close()
                            End Sub
        inputForm.Controls.Add(b)

        Dim Result As DialogResult = inputForm.ShowDialog()
        ' Values were already written by the Ok handler, so disposing here loses nothing.
        inputForm.Dispose()
        Return Result
    End Function

End Class
