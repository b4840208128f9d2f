' Stand-in for the DevExpress rich text editor's ribbon pages, groups, bar items and forms.
' Pages and contextual categories carry their usual captions; items that are only declared are empty.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors

Namespace DevExpress.XtraRichEdit.UI

    Public Class RichEditBarController
        Inherits ComponentModel.Component
        Private _control As RichEditControl
        Public ReadOnly BarItems As New List(Of BarItem)

        ''' <summary>Hands the control to the command items added before it.</summary>
        Public Property Control As RichEditControl
            Get
                Return _control
            End Get
            Set(ByVal value As RichEditControl)
                _control = value
                ' Only InsertMergeFieldItem entries receive the control in this stub, and only
                ' those already in BarItems when it is set; the DevExpress controller hands the
                ' control to all of its command bar items.
                For Each item As InsertMergeFieldItem In BarItems.OfType(Of InsertMergeFieldItem)()
                    item.Control = value
                Next
            End Set
        End Property
    End Class

    Public Class InsertMergeFieldItem
        Inherits BarButtonItem
        Public Property Control As RichEditControl

        Public Sub New()
            Caption = "Insert Merge Field"
            AddHandler ItemClick, Sub() Control.ShowInsertMergeFieldForm()
        End Sub
    End Class

    Public Class HomeRibbonPage : Inherits RibbonPage
        Public Sub New()
            MyBase.New("Home")
        End Sub
    End Class
    Public Class InsertRibbonPage : Inherits RibbonPage
        Public Sub New()
            MyBase.New("Insert")
        End Sub
    End Class
    Public Class MailingsRibbonPage : Inherits RibbonPage
        Public Sub New()
            MyBase.New("Mailings")
        End Sub
    End Class
    Public Class ViewRibbonPage : Inherits RibbonPage
        Public Sub New()
            MyBase.New("View")
        End Sub
    End Class

    Public Class ClipboardRibbonPageGroup : Inherits RibbonPageGroup
    End Class
    Public Class FontRibbonPageGroup : Inherits RibbonPageGroup
    End Class
    Public Class ParagraphRibbonPageGroup : Inherits RibbonPageGroup
    End Class
    Public Class EditingRibbonPageGroup : Inherits RibbonPageGroup
    End Class
    Public Class CommonRibbonPageGroup : Inherits RibbonPageGroup
    End Class
    Public Class PagesRibbonPageGroup : Inherits RibbonPageGroup
    End Class
    Public Class TablesRibbonPageGroup : Inherits RibbonPageGroup
    End Class
    Public Class LinksRibbonPageGroup : Inherits RibbonPageGroup
    End Class
    Public Class HeaderFooterRibbonPageGroup : Inherits RibbonPageGroup
    End Class
    Public Class SymbolsRibbonPageGroup : Inherits RibbonPageGroup
    End Class
    Public Class MailMergeRibbonPageGroup : Inherits RibbonPageGroup
    End Class
    Public Class DocumentViewsRibbonPageGroup : Inherits RibbonPageGroup
    End Class
    Public Class ZoomRibbonPageGroup : Inherits RibbonPageGroup
    End Class

    Public Class TableToolsRibbonPageCategory : Inherits RibbonPageCategory
        Public Sub New()
            MyBase.New("Table Tools")
        End Sub
    End Class
    Public Class FloatingPictureToolsRibbonPageCategory : Inherits RibbonPageCategory
        Public Sub New()
            MyBase.New("Picture Tools")
        End Sub
    End Class
    Public Class HeaderFooterToolsRibbonPageCategory : Inherits RibbonPageCategory
        Public Sub New()
            MyBase.New("Header & Footer Tools")
        End Sub
    End Class

    ''' <summary>
    ''' These item classes are empty and inherit no bar item in this stub, whereas the DevExpress
    ''' ones are ribbon bar items bound to rich edit commands.
    ''' </summary>
    Public Class FileSaveItem
    End Class
    Public Class FileSaveAsItem
    End Class
    Public Class FileOpenItem
    End Class
    Public Class InsertSymbolItem
    End Class
    Public Class GoToPreviousHeaderFooterItem
    End Class
    Public Class GoToNextHeaderFooterItem
    End Class
    Public Class ToggleLinkToPreviousItem
    End Class
    Public Class ToggleDifferentFirstPageItem
    End Class
    Public Class ToggleDifferentOddAndEvenPagesItem
    End Class
    Public Class ClosePageHeaderFooterItem
    End Class
    Public Class ChangeFloatingObjectFillColorItem
    End Class

End Namespace

Namespace DevExpress.XtraRichEdit.Forms

    Public Class InsertMergeFieldFormControllerParameters
        Public ReadOnly Property Control As RichEditControl

        Public Sub New(ByVal control As RichEditControl)
            Me.Control = control
        End Sub
    End Class

    ''' <summary>Lists the mail-merge data source's columns; Insert puts the chosen one at the caret.</summary>
    Public Class InsertMergeFieldForm
        Inherits Form
        Private ReadOnly parameters As InsertMergeFieldFormControllerParameters
        Protected lblInsert As New LabelControl With {.Text = "Insert:", .AutoSize = True}
        Protected rgFieldsSource As New RadioGroup With {.Size = New Size(200, 20)}
        Protected lblFields As New LabelControl With {.Text = "Fields:", .AutoSize = True}
        Protected panelControl1 As New PanelControl With {.Location = New Point(12, 12), .Size = New Size(260, 38)}
        Protected panelControl2 As New PanelControl With {.Location = New Point(12, 279), .Size = New Size(260, 30)}
        Protected WithEvents lbMergeFields As New ListBoxControl With {.DisplayMember = "Name", .Location = New Point(12, 50), .Size = New Size(260, 223)}
        Private WithEvents insertButton As New SimpleButton With {.Text = "Insert", .Location = New Point(104, 3)}
        Private ReadOnly closeButton As New SimpleButton With {.Text = "Cancel", .Location = New Point(185, 3), .DialogResult = DialogResult.Cancel}

        Public Sub New(ByVal controllerParameters As InsertMergeFieldFormControllerParameters)
            parameters = controllerParameters
            Text = "Insert Merge Field"
            ClientSize = New Size(284, 314)
            panelControl1.Controls.AddRange({lblInsert, rgFieldsSource, lblFields})
            panelControl2.Controls.AddRange({insertButton, closeButton})
            Controls.AddRange({panelControl1, lbMergeFields, panelControl2})
            CancelButton = closeButton
            Dim table As DataTable = TryCast(parameters.Control.Options.MailMerge.DataSource, DataTable)
            If table IsNot Nothing Then
                For Each c As DataColumn In table.Columns
                    lbMergeFields.Items.Add(New API.Native.MergeFieldName(c.ColumnName))
                Next
            End If
        End Sub

        Protected Overridable Sub InsertMergeField()
            Dim field As API.Native.MergeFieldName = TryCast(lbMergeFields.SelectedItem, API.Native.MergeFieldName)
            If field Is Nothing Then Return
            Dim document As API.Native.Document = parameters.Control.Document
            ' In this stub the field goes in as plain "{MERGEFIELD name}" text at the caret,
            ' whereas the DevExpress form inserts a real merge field.
            document.InsertText(document.CaretPosition, "{MERGEFIELD " & field.Name & "}")
        End Sub

        Private Sub Accept() Handles insertButton.Click, lbMergeFields.DoubleClick
            InsertMergeField()
            DialogResult = DialogResult.OK
        End Sub
    End Class

End Namespace
