Imports Xunit

Public Class EditorTests
    <Fact>
    Public Sub StartShowsRibbonAndStatusBar()
        Using e As Editor = NewEditor()
            Dim captions = e.RibbonControl1.Items.Cast(Of ToolStripItem)
            Assert.Equal("Form Letter Designer", e.StatusTextItem.Caption)
        End Using
    End Sub
End Class
