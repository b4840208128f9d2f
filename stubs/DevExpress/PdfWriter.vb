' Part of the stand-in for the DevExpress rich text editor: a small PDF writer that lays the
' document's text out in Helvetica on Letter pages, a rule line as a drawn line.
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace DevExpress.XtraRichEdit

    Friend Module PdfWriter
        Private Const PageWidth As Integer = 612, PageHeight As Integer = 792, FontSize As Integer = 11, Leading As Integer = 14

        ''' <summary>
        ''' Only the plain text goes out, in 11-point Helvetica on Letter pages with lines cut by
        ''' character count rather than measured width; DevExpress's PDF export keeps the document's
        ''' fonts, formatting and page size.
        ''' </summary>
        Friend Sub Write(ByVal fileName As String, ByVal text As String, ByVal margins As Margins)
            ' Margins are in hundredths of an inch, PDF units are points.
            Dim left As Single = margins.Left * 0.72F, right As Single = PageWidth - margins.Right * 0.72F
            Dim top As Single = PageHeight - margins.Top * 0.72F, bottom As Single = margins.Bottom * 0.72F
            Dim perLine As Integer = Math.Max(1, CInt((right - left) / (FontSize * 0.5F)))
            Dim pages As New List(Of StringBuilder) From {New StringBuilder}
            Dim y As Single = top - FontSize
            For Each line As String In text.Split(ControlChars.Lf)
                For Each piece As String In Wrap(line.TrimEnd(ControlChars.Cr), perLine)
                    If y < bottom Then
                        pages.Add(New StringBuilder)
                        y = top - FontSize
                    End If
                    If piece = RtfWriter.Rule Then
                        pages.Last().AppendFormat(CultureInfo.InvariantCulture, "0.75 w {0} {1} m {2} {1} l S" & vbLf, left, y + 4, right)
                    Else
                        pages.Last().AppendFormat(CultureInfo.InvariantCulture, "BT /F1 {0} Tf {1} {2} Td ({3}) Tj ET" & vbLf, FontSize, left, y,
                                                  piece.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)"))
                    End If
                    y -= Leading
                Next
            Next

            Dim objects As New List(Of String) From {"<< /Type /Catalog /Pages 2 0 R >>", "",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>"}
            Dim kids As New List(Of String)
            For Each content As StringBuilder In pages
                objects.Add(String.Format("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 {0} {1}] /Resources << /Font << /F1 3 0 R >> >> /Contents {2} 0 R >>", PageWidth, PageHeight, objects.Count + 2))
                kids.Add(objects.Count & " 0 R")
                objects.Add(String.Format("<< /Length {0} >>" & vbLf & "stream" & vbLf & "{1}endstream", content.Length, content))
            Next
            objects(1) = String.Format("<< /Type /Pages /Kids [{0}] /Count {1} >>", String.Join(" ", kids), kids.Count)

            Dim pdf As New StringBuilder("%PDF-1.4" & vbLf)
            Dim offsets As New List(Of Integer)
            For i As Integer = 0 To objects.Count - 1
                offsets.Add(pdf.Length)
                pdf.AppendFormat("{0} 0 obj" & vbLf & "{1}" & vbLf & "endobj" & vbLf, i + 1, objects(i))
            Next
            Dim xref As Integer = pdf.Length
            pdf.AppendFormat("xref" & vbLf & "0 {0}" & vbLf & "0000000000 65535 f " & vbLf, objects.Count + 1)
            For Each offset As Integer In offsets
                pdf.AppendFormat("{0:D10} 00000 n " & vbLf, offset)
            Next
            pdf.AppendFormat("trailer" & vbLf & "<< /Size {0} /Root 1 0 R >>" & vbLf & "startxref" & vbLf & "{1}" & vbLf & "%%EOF" & vbLf, objects.Count + 1, xref)
            ' One byte a character, so the offsets above hold; characters past Latin-1 become "?".
            File.WriteAllBytes(fileName, Encoding.GetEncoding(28591).GetBytes(pdf.ToString()))
        End Sub

        Private Function Wrap(ByVal line As String, ByVal perLine As Integer) As List(Of String)
            Dim pieces As New List(Of String)
            Do While line.Length > perLine
                Dim cut As Integer = line.LastIndexOf(" "c, perLine)
                If cut <= 0 Then cut = perLine
                pieces.Add(line.Substring(0, cut))
                line = line.Substring(cut).TrimStart()
            Loop
            pieces.Add(line)
            Return pieces
        End Function
    End Module

End Namespace
