' Part of the stand-in for the DevExpress rich text editor: the document's RTF, written from and
' read into the control's text. Merge fields are written as RTF field groups and read back as
' their code in braces; a table row with empty cells is read as a rule line and written back as
' a row whose cell borders come from its table.
Imports System.Text
Imports System.Text.RegularExpressions
Imports DevExpress.XtraRichEdit.API.Native

Namespace DevExpress.XtraRichEdit

    Friend Module RtfWriter
        ''' <summary>The line a table shows as.</summary>
        Friend ReadOnly Rule As String = New String(ChrW(&HAF), 48)
        Friend ReadOnly FieldText As New Regex("\{(MERGEFIELD [^{}\n]*)\}")
        Private ReadOnly FieldGroup As New Regex("\{\\field[^{}]*\{\\\*\\fldinst\s*(?<open>\{(?:\\[a-z]+-?\d*\s?)*)?\s*(?<code>MERGEFIELD[^{}]*?)\s*(?(open)\})\s*\}\s*\{\\fldrslt[^{}]*(?:\{[^{}]*\}[^{}]*)*\}\s*\}")
        Private ReadOnly TableRow As New Regex("\\trowd(.*?)\\row(?![a-z])", RegexOptions.Singleline)
        Private ReadOnly BorderWord As New Regex("\\clbrdr[tblr]\\brdr[a-z]+(\\brdrw\d+)?")
        Private ReadOnly ControlWord As New Regex("\\[a-z]+-?\d*\s?|[{}\s]")

        Friend Function Write(ByVal control As RichEditControl) As String
            Dim sb As New StringBuilder
            ' Only the control's font name and size reach the RTF, and every run is written plain;
            ' DevExpress's RTF export keeps character and paragraph formatting.
            sb.Append("{\rtf1\ansi\ansicpg1252\deff0{\fonttbl{\f0\fnil " & control.Font.Name & ";}}" & vbCrLf)
            sb.Append("\pard\plain\f0\fs" & CInt(control.Font.SizeInPoints * 2) & " ")
            Dim lines() As String = control.Text.Split(ControlChars.Lf)
            Dim tables As List(Of Table) = control.Document.Tables
            Dim table As Integer = 0
            For i As Integer = 0 To lines.Length - 1
                If lines(i) = Rule Then
                    Dim t As Table = If(table < tables.Count, tables(table), New Table)
                    ' Each table is written as one row with a single cell ending at 9000 twips,
                    ' whatever its shape, unlike DevExpress, which writes each table's own rows
                    ' and cells.
                    sb.Append("\trowd\trgaph108" & Borders(t) & "\cellx9000\pard\intbl\cell\row" & vbCrLf & "\pard ")
                    table += 1
                    Continue For
                End If
                Dim last As Integer = 0
                For Each m As Match In FieldText.Matches(lines(i))
                    sb.Append(Escape(lines(i).Substring(last, m.Index - last)))
                    Dim name As String = m.Groups(1).Value.Split(" "c, "\"c)(1)
                    sb.Append("{\field{\*\fldinst{" & Escape(m.Groups(1).Value) & "}}{\fldrslt{\u171\'ab" & Escape(name) & "\u187\'bb}}}")
                    last = m.Index + m.Length
                Next
                sb.Append(Escape(lines(i).Substring(last)))
                If i < lines.Length - 1 Then sb.Append("\par" & vbCrLf)
            Next
            Return sb.Append("}").ToString()
        End Function

        Friend Sub Read(ByVal control As RichEditControl, ByVal rtf As String)
            Dim tables As New List(Of Table)
            ' Field groups become their code as plain brace text before loading, so fields come
            ' back as text, unlike DevExpress, which loads them as fields.
            rtf = FieldGroup.Replace(rtf, "\{${code}\}")
            rtf = TableRow.Replace(rtf, Function(m As Match)
                                            If ControlWord.Replace(m.Groups(1).Value, "") <> "" Then Return m.Value
                                            Dim words As String = String.Concat(From b As Match In BorderWord.Matches(m.Groups(1).Value) Select b.Value)
                                            tables.Add(New Table With {.Borders = words})
                                            Return "\pard " & Escape(Rule) & "\par "
                                        End Function)
            control.Rtf = rtf
            control.Document.Tables.Clear()
            control.Document.Tables.AddRange(tables)
        End Sub

        Private Function Borders(ByVal t As Table) As String
            If t.Style Is Nothing Then Return t.Borders
            Dim b As TableBorders = t.Style.TableBorders
            Dim s As String = ""
            For Each side As KeyValuePair(Of String, TableBorder) In {New KeyValuePair(Of String, TableBorder)("t", b.Top), New KeyValuePair(Of String, TableBorder)("l", b.Left),
                                                                      New KeyValuePair(Of String, TableBorder)("b", b.Bottom), New KeyValuePair(Of String, TableBorder)("r", b.Right)}
                If side.Value.LineStyle <> TableBorderLineStyle.None Then s &= "\clbrdr" & side.Key & "\brdrs\brdrw" & CInt(side.Value.LineThickness * 20)
            Next
            Return s
        End Function

        Private Function Escape(ByVal text As String) As String
            Dim sb As New StringBuilder
            For Each c As Char In text
                Select Case AscW(c)
                    Case AscW("\"c), AscW("{"c), AscW("}"c)
                        sb.Append("\" & c)
                    Case Is > 255
                        sb.Append("\u" & CShort(AscW(c) - If(AscW(c) > 32767, 65536, 0)) & "?")
                    Case Is > 127
                        sb.Append("\'" & Hex(AscW(c)).ToLower())
                    Case Else
                        sb.Append(c)
                End Select
            Next
            Return sb.ToString()
        End Function
    End Module

End Namespace
