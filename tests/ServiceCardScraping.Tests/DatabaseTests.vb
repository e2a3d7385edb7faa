''' <summary>Split and Sync, which record files through the SQL Server stand-in.</summary>
Public Class DatabaseTests
    Implements IClassFixture(Of StandIn)

    Private ReadOnly db As StandIn

    Public Sub New(ByVal db As StandIn)
        Me.db = db
    End Sub

    ''' <summary>A PDF of the given pages whose xref offsets are all off by 7.</summary>
    Private Shared Sub WriteBadXrefPdf(ByVal path As String, ByVal pages As Integer)
        ' Objects are numbered from 1: the catalog is 1, the page tree 2, and the pages 3 to
        ' pages+2, which matches the Kids list built from Enumerable.Range(3, pages).
        Dim objects As New List(Of String) From {"<< /Type /Catalog /Pages 2 0 R >>",
            "<< /Type /Pages /Kids [" & String.Join(" ", Enumerable.Range(3, pages).Select(Function(i) i & " 0 R")) & "] /Count " & pages & " >>"}
        objects.AddRange(Enumerable.Repeat("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 200 200] >>", pages))
        Dim body As New Text.StringBuilder("%PDF-1.4" & vbLf)
        Dim xref As New Text.StringBuilder("xref" & vbLf & "0 " & objects.Count + 1 & vbLf & "0000000000 65535 f " & vbLf)
        For i = 0 To objects.Count - 1
            ' Each offset is taken before its object is appended, plus 7, so it points 7 bytes
            ' past the object's start: the first object begins at 9, after "%PDF-1.4" and its line
            ' feed, and is listed as 0000000016.
            xref.Append((body.Length + 7).ToString("D10") & " 00000 n " & vbLf)
            body.Append(i + 1 & " 0 obj" & vbLf & objects(i) & vbLf & "endobj" & vbLf)
        Next
        ' startxref is body.Length, the true offset of the xref, since the xref text is written
        ' right after the body; only the object entries are wrong.
        xref.Append("trailer" & vbLf & "<< /Size " & objects.Count + 1 & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & body.Length & vbLf & "%%EOF" & vbLf)
        File.WriteAllText(path, body.ToString() & xref.ToString())
    End Sub

    <Fact>
    Sub SyncRecordsEachFolderPdfAndTifOnce()
        Dim root = NewFolder("root")
        Dim card1 = Path.Combine(root, "card1")
        Dim nested = Path.Combine(root, "card2", "nested")
        Directory.CreateDirectory(card1)
        Directory.CreateDirectory(nested)
        WritePdf(Path.Combine(card1, "seven.pdf"), 7)
        WriteTiff(Path.Combine(card1, "scan.tif"))
        File.WriteAllText(Path.Combine(card1, "notes.txt"), "x")
        File.WriteAllText(Path.Combine(card1, "fake.pdf"), "not a PDF")
        WritePdf(Path.Combine(nested, "one.pdf"), 1)
        ' A PDF whose xref offsets are off: PDFsharp rejects it, the iTextSharp rewrite reads it.
        Dim bad = Path.Combine(root, "card2", "bad.pdf")
        WriteBadXrefPdf(bad, 3)
        ' This confirms that PDFsharp alone fails on the file, so the page count of 3 expected for
        ' bad.pdf can only come from the fallback path.
        Assert.Throws(Of PdfSharp.Pdf.IO.PdfReaderException)(Sub() PdfSharp.Pdf.IO.PdfReader.Open(bad, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import))

        ' The first column is the name of the file's own folder ("nested", not "card2"). fake.pdf
        ' is listed with 0 pages, scan.tif with its three TIFF pages, and notes.txt not at all.
        Dim expected = {
            String.Join(vbTab, "card1", "fake.pdf", Path.Combine(card1, "fake.pdf"), "0"),
            String.Join(vbTab, "card1", "scan.tif", Path.Combine(card1, "scan.tif"), "3"),
            String.Join(vbTab, "card1", "seven.pdf", Path.Combine(card1, "seven.pdf"), "7"),
            String.Join(vbTab, "card2", "bad.pdf", bad, "3"),
            String.Join(vbTab, "nested", "one.pdf", Path.Combine(nested, "one.pdf"), "1")}
        Using form As New frmCheckPDF()
            SetField(form, "strStartPath", root)
            ' A second sync must leave the same five rows rather than ten, so each file is
            ' recorded once however often Sync runs.
            For i = 1 To 2
                Assert.Equal({"File detail added successfully"}, Messages(Sub() CallPrivate(form, "btn_SynctoDB_Click", Nothing, EventArgs.Empty)))
                ' Rows keeps only the rows whose text contains this test's root path, so rows
                ' written by other tests to the shared tables don't count.
                Assert.Equal(expected.OrderBy(Function(r) r).ToArray(), db.Rows("ParentFileDetail", root))
            Next
        End Using
    End Sub

    ''' <summary>Fills the split fields and clicks Split, returning the messages shown.</summary>
    Private Shared Function Split(ByVal form As frmCheckPDF, ByVal file As String, ByVal destination As String, ByVal pages As String) As List(Of String)
        CType(Member(form, "txt_fileurl"), TextBox).Text = file
        CType(Member(form, "txt_destinationFolder"), TextBox).Text = destination
        CType(Member(form, "txt_noofpagesperfile"), TextBox).Text = pages
        Return Messages(Sub() CallPrivate(form, "btn_cutter_Click", Nothing, EventArgs.Empty))
    End Function

    <Fact>
    Sub SplitWritesRecordsAndListsTheParts()
        Dim source = Path.Combine(NewFolder("cards"), "card.pdf")
        WritePdf(source, 7)
        Dim destination = NewFolder("split")
        ' Seven pages at 2 per file give four parts, card_1 to card_4, holding 2, 2, 2 and 1
        ' pages.
        Dim parts = Enumerable.Range(1, 4).Select(Function(i) Path.Combine(destination, "card_" & i & ".pdf")).ToArray()
        Using form As New frmCheckPDF()
            Assert.Equal({"card.pdf file splitting Completed."}, Split(form, source, destination, "2"))
            Assert.Equal({2, 2, 2, 1}, parts.Select(Function(p) PdfSharp.Pdf.IO.PdfReader.Open(p, PdfSharp.Pdf.IO.PdfDocumentOpenMode.InformationOnly).PageCount).ToArray())
            Assert.Equal(parts, ImageKeys(CType(Member(form, "lstDestinationfiles"), ListView)))
            ' Each row holds the source path, the part's path, its file name and its page count;
            ' index 3, the last part, has the one leftover page.
            Assert.Equal(parts.Select(Function(p, i) String.Join(vbTab, source, p, Path.GetFileName(p), If(i = 3, 1, 2))).ToArray(), db.Rows("SplitFileDetail", destination))
        End Using
    End Sub

    <Fact>
    Sub SplitReportsMissingFieldsAndBadPageCounts()
        Dim source = Path.Combine(NewFolder("cards"), "card.pdf")
        WritePdf(source, 7)
        Dim destination = NewFolder("split")
        Using form As New frmCheckPDF()
            Assert.Equal({"Choose PDF file to split."}, Split(form, "", destination, "2"))
            Assert.Equal({"Choose Destination Folder to keep the splitted PDF file."}, Split(form, source, "", "2"))
            Assert.Equal({"Add correct no of pages per file to split."}, Split(form, source, destination, "x"))
            ' A count of 0 surfaces as the runtime's own divide-by-zero message, so the expected
            ' text is taken from a new exception rather than written out.
            Assert.Equal({New DivideByZeroException().Message}, Split(form, source, destination, "0"))
        End Using
        ' None of the four rejected splits may leave a file behind in the destination.
        Assert.Empty(Directory.GetFiles(destination))
    End Sub

End Class
