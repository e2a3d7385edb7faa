Public Class SplitTests
    Implements IClassFixture(Of StandIn)

    Private ReadOnly db As StandIn

    Public Sub New(ByVal db As StandIn)
        Me.db = db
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
        Dim parts = Enumerable.Range(1, 4).Select(Function(i) Path.Combine(destination, "card_" & i & ".pdf")).ToArray()
        Using form As New frmCheckPDF()
            Assert.Equal({"card.pdf file splitting Completed."}, Split(form, source, destination, "2"))
            Assert.Equal({2, 2, 2, 1}, parts.Select(Function(p) PdfSharp.Pdf.IO.PdfReader.Open(p, PdfSharp.Pdf.IO.PdfDocumentOpenMode.InformationOnly).PageCount).ToArray())
            Assert.Equal(parts, ImageKeys(CType(Member(form, "lstDestinationfiles"), ListView)))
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
            Assert.Equal({New DivideByZeroException().Message}, Split(form, source, destination, "0"))
        End Using
        Assert.Empty(Directory.GetFiles(destination))
    End Sub

End Class
