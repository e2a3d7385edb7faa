Namespace PdfSharp.Pdf.IO

    ''' <summary>
    ''' Opens a PDF file through frmCheckPDF.Open, which falls back to the iTextSharp rewrite
    ''' when PDFsharp can't read it.
    ''' </summary>
    Public Class CompatiblePdfReader

        Public Shared Function Open(ByVal path As String) As Global.PdfSharp.Pdf.PdfDocument
            Return frmCheckPDF.Open(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(path)))
        End Function

    End Class

End Namespace
