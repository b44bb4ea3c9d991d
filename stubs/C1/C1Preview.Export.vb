' Stand-in for ComponentOne C1.C1Preview.Export (C1.Win.C1Preview.4.dll): writing a generated print
' document to a file, as the preview's Save button asks. PDF is written with the PDFsharp package
' (each page as a 150 dpi picture of the page); PNG, JPEG, GIF, BMP and TIFF are written with
' System.Drawing, one file per page. RTF and C1D are not available here and say so.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

Namespace C1.C1Preview

    Friend Module DocumentExport

        ''' <summary>Writes the document to <paramref name="path"/> in the format its extension names.</summary>
        Friend Sub Export(doc As C1PrintDocument, path As String)
            Dim ext As String = IO.Path.GetExtension(path).ToLowerInvariant()
            Select Case ext
                Case ".pdf"
                    WritePdf(doc, path)
                Case ".png", ".jpg", ".jpeg", ".gif", ".bmp", ".tif", ".tiff"
                    Dim fmt As ImageFormat = If(ext = ".png", ImageFormat.Png, If(ext = ".gif", ImageFormat.Gif, If(ext = ".bmp", ImageFormat.Bmp,
                                             If(ext.StartsWith(".tif"), ImageFormat.Tiff, ImageFormat.Jpeg))))
                    For i As Integer = 0 To doc.PageCount - 1
                        Dim target As String = If(doc.PageCount = 1, path,
                            IO.Path.Combine(IO.Path.GetDirectoryName(path), IO.Path.GetFileNameWithoutExtension(path) & "_" & (i + 1) & ext))
                        Using bmp As Bitmap = doc.RenderPageImage(i, 150)
                            bmp.Save(target, fmt)
                        End Using
                    Next
                Case Else
                    Throw New NotSupportedException("Export to " & ext & " files is not available in this build; use PDF or a picture format.")
            End Select
        End Sub

        Private Sub WritePdf(doc As C1PrintDocument, path As String)
            Using pdf As New PdfSharp.Pdf.PdfDocument()
                pdf.Info.Author = doc.DocumentInfo.Author
                pdf.Info.Creator = doc.DocumentInfo.Creator
                For i As Integer = 0 To doc.PageCount - 1
                    Dim page As PdfSharp.Pdf.PdfPage = pdf.AddPage()
                    page.Width = PdfSharp.Drawing.XUnit.FromPoint(doc.Pages(i).WidthPt)
                    page.Height = PdfSharp.Drawing.XUnit.FromPoint(doc.Pages(i).HeightPt)
                    Using bmp As Bitmap = doc.RenderPageImage(i, 150), ms As New MemoryStream()
                        bmp.Save(ms, ImageFormat.Png)
                        ms.Position = 0
                        Using gfx As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(page),
                              img As PdfSharp.Drawing.XImage = PdfSharp.Drawing.XImage.FromStream(ms)
                            gfx.DrawImage(img, 0, 0, doc.Pages(i).WidthPt, doc.Pages(i).HeightPt)
                        End Using
                    End Using
                Next
                If pdf.PageCount = 0 Then pdf.AddPage()
                pdf.Save(path)
            End Using
        End Sub

    End Module

End Namespace
