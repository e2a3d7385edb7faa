''' <summary>
''' Builds card folders holding three PDFs, a hidden PDF and a text file, and checks through
''' frmCheckPDF that clicking a folder, refreshing it, and loading a destination folder each list
''' exactly the visible PDFs by full path. It also checks that selecting an item and stepping with
''' the prev and next buttons shows the file in both the path box and the viewer, and that stepping
''' stops at both ends. CardFolder supplies the files, SelectItem imitates a click, and
''' CheckStepping drives one list's pair of buttons.
''' </summary>
Public Class ListingTests

    ''' <summary>A card folder with three PDFs, a hidden PDF and a text file.</summary>
    Private Shared Function CardFolder(ByVal root As String, Optional ByVal name As String = "card") As String
        Dim folder = Path.Combine(root, name)
        Directory.CreateDirectory(folder)
        WritePdf(Path.Combine(folder, "a.pdf"), 1)
        WritePdf(Path.Combine(folder, "b.PDF"), 1)
        WritePdf(Path.Combine(folder, "c.v2.pdf"), 1)
        WritePdf(Path.Combine(folder, ".hidden.pdf"), 1)
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "x")
        Return folder
    End Function

    <Fact>
    Sub FolderClickAndRefreshListThePdfs()
        ' The second root lies under a folder with a dot in its name.
        For Each root In {NewFolder("root"), NewFolder("x.y", "root")}
            Dim folder = CardFolder(root)
            Dim expected = {"a.pdf", "b.PDF", "c.v2.pdf"}.Select(Function(n) Path.Combine(folder, n)).ToArray()
            Using form As New frmCheckPDF()
                ClickNode(form, LoadRoot(form, root).Nodes(0).Nodes(folder))
                Dim list = CType(Member(form, "lstDirectoryInfo"), ListView)
                Assert.Equal(expected, ImageKeys(list))
                Assert.Equal({"a.pdf", "b.PDF", "c.v2.pdf"}, list.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
                Assert.Equal(folder, CType(Member(form, "txt_Folderurl"), TextBox).Text)

                ' Refresh must rebuild the same three entries rather than add to them.
                CallPrivate(form, "btn_refresh_Click", Nothing, EventArgs.Empty)
                Assert.Equal(expected, ImageKeys(list))
            End Using
        Next
    End Sub

    ''' <summary>Focuses and selects item index, as a click does.</summary>
    Private Shared Sub SelectItem(ByVal list As ListView, ByVal index As Integer)
        list.Items(index).Focused = True
        list.Items(index).Selected = True
    End Sub

    ''' <summary>
    ''' Selects the second item, then steps with next to the end and past it, and with prev back
    ''' to the start and past it, checking the file shown each time.
    ''' </summary>
    Private Shared Sub CheckStepping(ByVal form As frmCheckPDF, ByVal list As ListView, ByVal prevButton As String, ByVal nextButton As String)
        Dim fileurl = CType(Member(form, "txt_fileurl"), TextBox)
        Dim viewer = CType(Member(form, "AxAcroPDFViewer"), Control)
        ' The viewer's Text is checked because the viewer stub sets Text to the file it was given,
        ' which proves the file reached the viewer.
        Dim shown = Sub(index As Integer)
                        Assert.Equal(list.Items(index).ImageKey, fileurl.Text)
                        Assert.Equal(list.Items(index).ImageKey, viewer.Text)
                    End Sub
        SelectItem(list, 1)
        shown(1)
        ' From index 1 of 3, next goes to 2 and then stays at 2; prev then goes to 1, to 0, and
        ' stays at 0.
        For Each expected In {2, 2}
            CallPrivate(form, nextButton, Nothing, EventArgs.Empty)
            shown(expected)
        Next
        For Each expected In {1, 0, 0}
            CallPrivate(form, prevButton, Nothing, EventArgs.Empty)
            shown(expected)
        Next
    End Sub

    <Fact>
    Sub SelectingAPdfShowsItAndPrevNextStopAtTheEnds()
        Dim root = NewFolder("root")
        Dim folder = CardFolder(root)
        Dim other = CardFolder(root, "other")
        Using form As New frmCheckPDF()
            form.Show()
            Dim tree = LoadRoot(form, root)
            ClickNode(form, tree.Nodes(0).Nodes(folder))
            Dim list = CType(Member(form, "lstDirectoryInfo"), ListView)
            CheckStepping(form, list, "btn_PREV_Click", "btn_next_Click")
            ' The same place in another folder's list opens that folder's file.
            SelectItem(list, 2)
            ' After the click, the list holds the other folder's files, so index 2 must now give
            ' other's c.v2.pdf.
            ClickNode(form, tree.Nodes(0).Nodes(other))
            SelectItem(list, 2)
            Assert.Equal(list.Items(2).ImageKey, CType(Member(form, "txt_fileurl"), TextBox).Text)
        End Using
    End Sub

    <Fact>
    Sub DestinationFolderListsItsPdfsAndStepsThroughThem()
        Dim folder = CardFolder(NewFolder("root"))
        Using form As New frmCheckPDF()
            form.Show()
            ' As its browse button does once a folder is picked.
            CType(Member(form, "txt_destinationFolder"), TextBox).Text = folder
            ' refresh_Folder takes the folder and the ListView to fill.
            CallPrivate(form, "refresh_Folder", folder, Member(form, "lstDestinationfiles"))
            Dim list = CType(Member(form, "lstDestinationfiles"), ListView)
            Assert.Equal({"a.pdf", "b.PDF", "c.v2.pdf"}.Select(Function(n) Path.Combine(folder, n)).ToArray(), ImageKeys(list))
            CallPrivate(form, "btn_refreshdestinationfolder_Click", Nothing, EventArgs.Empty)
            ' Refreshing the destination keeps the 3 items instead of adding a second set.
            Assert.Equal(3, list.Items.Count)
            ' The destination list's prev and next buttons are Button1 and Button2.
            CheckStepping(form, list, "Button1_Click", "Button2_Click")
        End Using
    End Sub

End Class
