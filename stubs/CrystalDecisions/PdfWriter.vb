' Stand-in for Crystal Reports' PDF export: writes a one-page PDF of text lines by hand.
Imports System.IO
Imports System.Text

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Module PdfWriter

        Sub Write(path As String, lines As IEnumerable(Of String))
            Dim latin = Encoding.GetEncoding(28591)
            Dim content As New StringBuilder("BT /F1 11 Tf 50 750 Td 16 TL" & vbLf)
            ' Unlike Crystal's export, which paginates the report, lines here are neither wrapped
            ' nor paged: starting at y 750, 16 points apart, those after the 47th fall below the
            ' page.
            For Each line In lines
                content.Append("(" & line.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*" & vbLf)
            Next
            content.Append("ET")
            Dim stream = latin.GetBytes(content.ToString())

            Dim objects = {
                "<< /Type /Catalog /Pages 2 0 R >>",
                "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>",
                "<< /Length " & stream.Length & " >>" & vbLf & "stream" & vbLf & latin.GetString(stream) & vbLf & "endstream"}

            Dim pdf As New MemoryStream
            Dim put = Sub(s As String)
                          Dim b = latin.GetBytes(s)
                          pdf.Write(b, 0, b.Length)
                      End Sub
            put("%PDF-1.4" & vbLf)
            Dim offsets As New List(Of Long)
            For i = 0 To objects.Length - 1
                offsets.Add(pdf.Position)
                put((i + 1) & " 0 obj" & vbLf & objects(i) & vbLf & "endobj" & vbLf)
            Next
            Dim xref = pdf.Position
            put("xref" & vbLf & "0 " & (objects.Length + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each o In offsets
                put(o.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            put("trailer" & vbLf & "<< /Size " & (objects.Length + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            File.WriteAllBytes(path, pdf.ToArray())
        End Sub

    End Module

End Namespace
