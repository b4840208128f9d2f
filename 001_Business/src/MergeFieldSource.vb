''' <summary>
''' One place merge fields come from: a stored procedure, a view or table, or an ad-hoc query,
''' with the parameters a stored procedure takes.
''' </summary>
Public Class MergeFieldSource

#Region "Field Properties"

    ''' <summary>
    ''' A new GUID string; set only to restore a saved source.
    ''' </summary>
    Public Property ID As String = Guid.NewGuid.ToString()
    Public Property Name As String = ""
    ''' <summary>
    ''' The procedure name, the view or table name, or the query's SQL, as Type says.
    ''' </summary>
    Public Property Value As String = ""
    ''' <summary>
    ''' "Stored Procedure", "View or Table" or "AdHoc Query".
    ''' </summary>
    Public Property Type As String = ""
    Public Parameters As New List(Of Parameter)

#End Region

#Region "Public Read-Only Properties"

    ''' <summary>
    ''' The "mergeSource" element that Profile.ProfileAsXML writes, with one "parameter" child for
    ''' each parameter.
    ''' </summary>
    Public ReadOnly Property MergeFieldSourceXML() As XElement
        Get
            Dim m As XElement = New XElement("mergeSource")
            m.Add(New XAttribute("ID", Me.ID))
            m.Add(New XAttribute("Name", Me.Name))
            m.Add(New XAttribute("Value", Me.Value))
            m.Add(New XAttribute("Type", Me.Type))
            For Each p As Parameter In Me.Parameters
                m.Add(New XElement("parameter", New XAttribute("Name", p.Name), New XAttribute("Value", p.Value)))
            Next
            Return m
        End Get
    End Property

#End Region

#Region "Constructors"

    Public Sub New()
    End Sub
    Public Sub New(ByVal Name As String, ByVal Value As String, ByVal Type As String)
        Me.Name = Name
        Me.Value = Value
        Me.Type = Type
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Index of the first parameter with this name, or -1 when there is none.
    ''' </summary>
    Public Function GetIndexOfParameter(ByVal Name As String) As Integer
        Return Me.Parameters.FindIndex(Function(p) p.Name = Name)
    End Function

#End Region

#Region "Nested Classes"

    ''' <summary>
    ''' A stored procedure parameter, named as in SQL Server ("@Id"), with its value.
    ''' </summary>
    Public Class Parameter
        Public Property Name As String = ""
        Public Property Value As String = ""

        ''' <summary>
        ''' The label UserInputPrompt shows before the parameter's box: the name without its
        ''' leading "@".
        ''' </summary>
        Public ReadOnly Property PromptValue() As String
            Get
                If Me.Name.StartsWith("@") Then Return Me.Name.Substring(1)
                Return Me.Name
            End Get
        End Property
    End Class

#End Region

End Class
