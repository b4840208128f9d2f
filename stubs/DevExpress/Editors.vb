' Stand-in for the DevExpress XtraEditors controls and small Utils types, on Mono's WinForms
' controls. Only the types and members the project's files use.
Imports System.ComponentModel

Namespace DevExpress.Utils

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
    End Class

    Public Class AppearanceObject
        Public Property BackColor As Color
        Public ReadOnly Options As New AppearanceOptions
    End Class

End Namespace

Namespace DevExpress.Utils.Frames

    ''' <summary>A clickable file entry of the application menu's right pane.</summary>
    Public Class AppMenuFileLabel
        Inherits Label
        Public Event LabelClick As EventHandler

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Public Property AutoHeight As Boolean
            Get
                Return AutoSize
            End Get
            Set(ByVal value As Boolean)
                AutoSize = value
            End Set
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            RaiseEvent LabelClick(Me, e)
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.Menu

    Public Class DXMenuItem
        Public Property Caption As String

        Public Sub New(ByVal caption As String)
            Me.Caption = caption
        End Sub

        Protected Overridable Sub OnClick()
        End Sub

        Friend Sub RaiseClick()
            OnClick()
        End Sub
    End Class

End Namespace

Namespace DevExpress.Utils.Commands

    Public Class Command
        Private ReadOnly action As Action

        Public Sub New(ByVal action As Action)
            Me.action = action
        End Sub

        Public Sub Execute()
            action()
        End Sub
    End Class

End Namespace

Namespace DevExpress.LookAndFeel

    Public Class DefaultLookAndFeel
    End Class

End Namespace

Namespace DevExpress.XtraEditors

    Public Class SimpleButton
        Inherits Button
    End Class

    Public Class LabelControl
        Inherits Label
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize
        ''' <summary>
        ''' Nothing here applies this appearance to the panel, while in DevExpress its BackColor
        ''' paints the panel when Options.UseBackColor is set.
        ''' </summary>
        Public ReadOnly Appearance As New Utils.AppearanceObject

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PopupContainerControl
        Inherits PanelControl
    End Class

    Public Class RadioGroup
        Inherits PanelControl
        Public ReadOnly Properties As New Repository.RepositoryItem
    End Class

    Public Class ListBoxControl
        Inherits ListBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class TextEdit
        Inherits TextBox
        Public ReadOnly Properties As New Repository.RepositoryItem
    End Class

    ''' <summary>A read-only box with a drop button that shows PopupControl under it.</summary>
    Public Class PopupContainerEdit
        Inherits Control
        Private ReadOnly box As New TextBox With {.ReadOnly = True, .Dock = DockStyle.Fill}
        Private ReadOnly dropButton As New Button With {.Text = "▾", .Dock = DockStyle.Right, .Width = 20}
        Private ReadOnly popup As New ToolStripDropDown
        Public ReadOnly Properties As New Repository.RepositoryItemPopupContainerEdit
        Public Property EditValue As Object
        Public Event QueryDisplayText As Controls.QueryDisplayTextEventHandler

        Public Sub New()
            Controls.Add(box)
            Controls.Add(dropButton)
            AddHandler dropButton.Click, Sub() ShowPopup()
            ' The display text is asked for only when the popup closes, and EditValue never
            ' reaches the box; DevExpress raises QueryDisplayText whenever it needs the text to
            ' show.
            AddHandler popup.Closed, Sub() UpdateDisplayText()
        End Sub

        ''' <summary>The popup control is hosted once, and goes with this editor.</summary>
        Public Sub ShowPopup()
            Dim c As Control = Properties.PopupControl
            If popup.Items.Count = 0 Then popup.Items.Add(New ToolStripControlHost(c) With {.AutoSize = False, .Size = c.Size})
            c.Visible = True
            popup.Show(Me, New Point(0, Height))
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then popup.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Private Sub UpdateDisplayText()
            Dim e As New Controls.QueryDisplayTextEventArgs With {.DisplayText = box.Text}
            RaiseEvent QueryDisplayText(Me, e)
            box.Text = e.DisplayText
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    Public Class RepositoryItem
        Implements ISupportInitialize
        Public ReadOnly Appearance As New Utils.AppearanceObject

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemPopupContainerEdit
        Inherits RepositoryItem
        ''' <summary>
        ''' This list is never read: the editor always has its one drop button, where DevExpress
        ''' draws the buttons listed here.
        ''' </summary>
        Public ReadOnly Buttons As New List(Of Controls.EditorButton)
        Private _popupControl As PopupContainerControl

        ''' <summary>The popup control is hidden until the drop button shows it.</summary>
        Public Property PopupControl As PopupContainerControl
            Get
                Return _popupControl
            End Get
            Set(ByVal value As PopupContainerControl)
                _popupControl = value
                value.Visible = False
            End Set
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Combo
    End Enum

    Public Class EditorButton
        ''' <summary>
        ''' The kind is ignored here; in DevExpress it sets the button's Kind.
        ''' </summary>
        Public Sub New(ByVal kind As ButtonPredefines)
        End Sub
    End Class

    Public Class QueryDisplayTextEventArgs
        Inherits EventArgs
        Public Property DisplayText As String
    End Class

    Public Delegate Sub QueryDisplayTextEventHandler(ByVal sender As Object, ByVal e As QueryDisplayTextEventArgs)

End Namespace
