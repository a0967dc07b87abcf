Imports Champollion

Public Class PdfImportTests
    ''' <summary>A one-page PDF drawing one JPEG image, with a classic cross-reference table.</summary>
    Friend Shared Sub PdfWrite(fileName As String, jpeg() As Byte)
        Dim latin1 As Text.Encoding = Text.Encoding.GetEncoding(28591)
        ' The content stream scales the unit square to 24 by 16 and draws the image resource Im1.
        Dim content As String = "q 24 0 0 16 0 0 cm /Im1 Do Q"
        Dim objects() As String = {"<< /Type /Catalog /Pages 2 0 R >>", "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
            "<< /Type /Page /Parent 2 0 R /Resources << /XObject << /Im1 4 0 R >> >> /Contents 5 0 R >>",
            "<< /Type /XObject /Subtype /Image /Width 24 /Height 16 /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length " & jpeg.Length & " >>",
            "<< /Length " & content.Length & " >>"}
        ' The streams line up by index with objects. Only object 4 (the JPEG) and object 5 (the
        ' content) have a stream.
        Dim streams()() As Byte = {Nothing, Nothing, Nothing, jpeg, latin1.GetBytes(content)}
        Dim offsets As New List(Of Long)
        Using ms As New MemoryStream
            ' Writing s.Length bytes is correct because the single-byte encoding maps each
            ' character to one byte. The same fact makes content.Length a valid /Length.
            Dim write = Sub(s As String) ms.Write(latin1.GetBytes(s), 0, s.Length)
            write("%PDF-1.4" & vbLf)
            For n As Integer = 1 To objects.Length
                ' The offset is taken just before "n 0 obj", which is where the cross-reference
                ' table must point.
                offsets.Add(ms.Length)
                write(n & " 0 obj" & vbLf & objects(n - 1))
                If streams(n - 1) IsNot Nothing Then
                    write(vbLf & "stream" & vbLf) : ms.Write(streams(n - 1), 0, streams(n - 1).Length) : write(vbLf & "endstream")
                End If
                write(vbLf & "endobj" & vbLf)
            Next
            Dim xref As Long = ms.Length
            ' "0 6" covers the free entry 0 plus the five objects. Each entry ends in CRLF, so
            ' every entry is 20 bytes.
            write("xref" & vbLf & "0 6" & vbLf & "0000000000 65535 f" & vbCrLf)
            For Each o As Long In offsets
                write(o.ToString("0000000000") & " 00000 n" & vbCrLf)
            Next
            ' startxref gives the byte offset of the "xref" keyword recorded above.
            write("trailer" & vbLf & "<< /Size 6 /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            File.WriteAllBytes(fileName, ms.ToArray())
        End Using
    End Sub

    <UIFact>
    Public Sub PDFImagesExtractCountsAndWritesTheImages()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "chp-pdfimport-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Dim jpeg() As Byte
        Using bmp As New Bitmap(24, 16), ms As New MemoryStream
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            jpeg = ms.ToArray()
        End Using
        Dim pdfName As String = Path.Combine(folder, "doc.pdf")
        PdfWrite(pdfName, jpeg)

        Dim pages As List(Of PriviRia.ChpPdfParser.PdfPage) = Nothing
        Dim sizes As List(Of PriviRia.ChpPdfParser.imageShortMetrics) = Nothing
        ' The call extracts page 1 into files prefixed "doc_" and returns the image count. The
        ' image's width is reported through sizes.
        Assert.Equal(1, modPDF.PDFImagesExtract(pages, pdfName, False, Path.Combine(folder, "doc_"), New List(Of Integer) From {1}, sizes))
        Assert.Equal(24, sizes(0).width)
        Assert.Equal(New Point(1, 4), pages.Single().imagesList.Single())
        ' The DCT-encoded bytes are written out unchanged as doc_001.jpg.
        Assert.Equal(jpeg, File.ReadAllBytes(Path.Combine(folder, "doc_001.jpg")))

        ' A file that is no PDF counts 0 images and is listed with its error.
        File.WriteAllText(pdfName, "no header")
        Assert.Equal(0, modPDF.PDFImagesExtract(pages, pdfName, True, "", Nothing))
        ' Each failing file is appended to pbFiles as its path, a tab, then the error text.
        Assert.Contains(pdfName & vbTab, modPDF.pbFiles.Last())
        Assert.Contains("Not a PDF file", modPDF.pbFiles.Last())
    End Sub
End Class
