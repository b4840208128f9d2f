' Stand-in for the DevExpress rich text document API. Positions are character offsets into the
' control's text; a merge field is its code in braces, a table is one rule line (RtfWriter.Rule).
' Only the types and members the project's files use.
Imports System.Text.RegularExpressions

Namespace DevExpress.XtraRichEdit.API.Native

    Public Enum AutoFitBehaviorType
        AutoFitToWindow
    End Enum

    Public Enum ParagraphLineSpacing
        [Single]
    End Enum

    Public Enum ParagraphAlignment
        Left
    End Enum

    Public Enum TableBorderLineStyle
        None
        [Single]
    End Enum

    Public Class MergeFieldName
        Public Property Name As String

        Public Sub New(ByVal name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class DocumentPosition
        Private ReadOnly offset As Integer
        Friend ReadOnly Document As Document

        Friend Sub New(ByVal document As Document, ByVal offset As Integer)
            Me.Document = document
            Me.offset = offset
        End Sub

        Public Function ToInt() As Integer
            Return offset
        End Function

        Public Function BeginUpdateDocument() As SubDocument
            Return Document
        End Function

        ''' <summary>
        ''' Ends nothing here, since BeginUpdateDocument above starts no batch; in DevExpress this
        ''' call ends the update begun by BeginUpdateDocument on the same position.
        ''' </summary>
        Public Sub EndUpdateDocument(ByVal document As SubDocument)
        End Sub
    End Class

    Public Class DocumentRange
        Public ReadOnly Property Start As DocumentPosition
        Public ReadOnly Property [End] As DocumentPosition

        Friend Sub New(ByVal start As DocumentPosition, ByVal [end] As DocumentPosition)
            Me.Start = start
            Me.End = [end]
        End Sub

        Public ReadOnly Property Length As Integer
            Get
                Return [End].ToInt() - Start.ToInt()
            End Get
        End Property

        Public Function Contains(ByVal position As DocumentPosition) As Boolean
            Return position.ToInt() >= Start.ToInt() And position.ToInt() <= [End].ToInt()
        End Function
    End Class

    Public Class Field
        Public ReadOnly Property Range As DocumentRange
        Public ReadOnly Property CodeRange As DocumentRange

        Friend Sub New(ByVal range As DocumentRange, ByVal codeRange As DocumentRange)
            Me.Range = range
            Me.CodeRange = codeRange
        End Sub
    End Class

    Public Class TableBorder
        Public Property LineStyle As TableBorderLineStyle
        Public Property LineThickness As Single = 1.0F
    End Class

    Public Class TableBorders
        Public ReadOnly Top As New TableBorder
        Public ReadOnly Bottom As New TableBorder
        Public ReadOnly Left As New TableBorder
        Public ReadOnly Right As New TableBorder
        Public ReadOnly InsideHorizontalBorder As New TableBorder
        Public ReadOnly InsideVerticalBorder As New TableBorder
    End Class

    Public Class TableStyle
        Public Property Name As String
        Public Property Parent As TableStyle
        Public Property FontName As String
        Public Property Alignment As ParagraphAlignment
        Public Property LineSpacingType As ParagraphLineSpacing
        Public Property CellBackgroundColor As Color
        Public ReadOnly TableBorders As New TableBorders
    End Class

    Public Class TableStyleCollection
        Inherits List(Of TableStyle)

        Public Function CreateNew() As TableStyle
            Return New TableStyle
        End Function

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As TableStyle
            Get
                Return Find(Function(s) s.Name = name)
            End Get
        End Property
    End Class

    ''' <summary>One rule line of the document. Borders holds the RTF border words of a table read
    ''' from a file; an added table takes them from its Style.</summary>
    Public Class Table
        Public Property Style As TableStyle
        Friend Borders As String = ""

        ''' <summary>
        ''' BeginUpdate and EndUpdate do nothing in this stub, where DevExpress's pair batches
        ''' changes to the table until EndUpdate.
        ''' </summary>
        Public Sub BeginUpdate()
        End Sub

        Public Sub EndUpdate()
        End Sub
    End Class

    Public Class TableCollection
        Inherits List(Of Table)
        Private ReadOnly document As SubDocument

        Friend Sub New(ByVal document As SubDocument)
            Me.document = document
        End Sub

        ''' <summary>
        ''' The rows, columns and autoFit arguments are ignored: the table becomes one rule line on
        ''' a line of its own, whereas DevExpress builds a grid of the given rows and columns.
        ''' </summary>
        Public Overloads Function Add(ByVal position As DocumentPosition, ByVal rows As Integer, ByVal columns As Integer, ByVal autoFit As AutoFitBehaviorType) As Table
            Dim p As Integer = position.ToInt()
            Dim text As String = document.Text
            Dim t As New Table
            Insert(Regex.Matches(text.Substring(0, p), "^" & RtfWriter.Rule & "$", RegexOptions.Multiline).Count, t)
            document.InsertText(position, If(p > 0 AndAlso text(p - 1) <> vbLf, vbLf, "") & RtfWriter.Rule & vbLf)
            Return t
        End Function
    End Class

    Public Class SubDocument
        Friend ReadOnly Control As RichEditControl
        Public ReadOnly Tables As TableCollection

        Friend Sub New(ByVal control As RichEditControl)
            Me.Control = control
            Tables = New TableCollection(Me)
        End Sub

        Friend ReadOnly Property Text As String
            Get
                Return Control.Text
            End Get
        End Property

        Public Function GetText(ByVal range As DocumentRange) As String
            Return Text.Substring(range.Start.ToInt(), range.Length)
        End Function

        Public Function InsertText(ByVal position As DocumentPosition, ByVal text As String) As DocumentRange
            Control.Select(position.ToInt(), 0)
            Control.SelectedText = text
            Return New DocumentRange(position, New DocumentPosition(Me, position.ToInt() + text.Length))
        End Function

        Public Sub Replace(ByVal range As DocumentRange, ByVal text As String)
            Control.Select(range.Start.ToInt(), range.Length)
            Control.SelectedText = text
        End Sub
    End Class

    Public Class Document
        Inherits SubDocument
        Public ReadOnly TableStyles As New TableStyleCollection

        Friend Sub New(ByVal control As RichEditControl)
            MyBase.New(control)
        End Sub

        Public ReadOnly Property CaretPosition As DocumentPosition
            Get
                Return New DocumentPosition(Me, Control.SelectionStart)
            End Get
        End Property

        ''' <summary>Every merge field in the text, {MERGEFIELD Name}; the code range lies inside the braces.</summary>
        Public ReadOnly Property Fields As List(Of Field)
            Get
                ' Only text matching the merge field pattern counts as a field here; DevExpress's
                ' Fields holds every field of the document.
                Dim list As New List(Of Field)
                For Each m As Match In RtfWriter.FieldText.Matches(Text)
                    Dim p As Integer = m.Index
                    list.Add(New Field(New DocumentRange(New DocumentPosition(Me, p), New DocumentPosition(Me, p + m.Length)),
                                       New DocumentRange(New DocumentPosition(Me, p + 1), New DocumentPosition(Me, p + m.Length - 1))))
                Next
                Return list
            End Get
        End Property
    End Class

End Namespace
