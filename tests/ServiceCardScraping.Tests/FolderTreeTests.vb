''' <summary>
''' Loads a temporary folder as the tree root in frmCheckPDF and frm_pdfSplitter, both as picked and
''' with a trailing separator. It checks that child nodes take the folder name as text and the full
''' path as key and Tag, that expanding a node twice lists its children once, and that clicking a
''' node lists only that folder's own PDFs. LoadRoot and ClickNode from FormAccess stand in for the
''' browse button and the mouse.
''' </summary>
Public Class FolderTreeTests

    <Fact>
    Sub RootFolderFillsTreeWithSubfolders()
        Dim root = NewFolder("root")
        Directory.CreateDirectory(Path.Combine(root, "A"))
        Directory.CreateDirectory(Path.Combine(root, "B"))
        WritePdf(Path.Combine(root, "r.pdf"), 1)
        ' A drive root comes from the dialog with its separator at the end.
        For Each picked In {root, root & Path.DirectorySeparatorChar}
            Using form As New frmCheckPDF()
                Dim tree = LoadRoot(form, picked)
                ' The root node keeps the path exactly as picked, trailing separator included.
                Assert.Equal(picked, tree.Nodes(0).Text)
                Assert.Equal({"A", "B"}, tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t).ToArray())
                Assert.Equal(Path.Combine(root, "A"), tree.Nodes(0).Nodes(Path.Combine(root, "A")).Tag)
                ' Only r.pdf is listed, so the PDFs of subfolders A and B are not gathered into
                ' the root's list.
                ClickNode(form, tree.Nodes(0))
                Assert.Equal("r.pdf", CType(Member(form, "lstDirectoryInfo"), ListView).Items.Cast(Of ListViewItem).Single().Text)
            End Using
        Next
    End Sub

    <Fact>
    Sub ExpandListsChildrenWithTheirSubfoldersOnce()
        Dim root = NewFolder("root")
        Directory.CreateDirectory(Path.Combine(root, "A", "A1", "A1x"))
        Directory.CreateDirectory(Path.Combine(root, "A", "A2"))
        Using form As New frmCheckPDF()
            Dim tree = LoadRoot(form, root)
            Dim nodeA = tree.Nodes(0).Nodes(Path.Combine(root, "A"))
            For i = 1 To 2
                ' The handler runs twice on the same node, and the node must still show A1 and A2
                ' once each, not duplicated.
                CallPrivate(form, "trv_Folders_BeforeExpand", tree, New TreeViewCancelEventArgs(nodeA, False, TreeViewAction.Expand))
                Assert.Equal({"A1", "A2"}, nodeA.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t).ToArray())
                Dim nodeA1 = nodeA.Nodes(Path.Combine(root, "A", "A1"))
                Assert.Equal(Path.Combine(root, "A", "A1"), nodeA1.Tag)
                ' A1's own subfolder is already present before A1 is expanded.
                Assert.Equal("A1x", nodeA1.Nodes.Cast(Of TreeNode).Single().Text)
            Next
        End Using
    End Sub

    <Fact>
    Sub PdfSplitterFormLoadsRootAndListsAFolder()
        ' The root sits under a folder with a dot in its name, so a dot in the path must not be
        ' taken for a file extension.
        Dim root = NewFolder("x.y", "root")
        Dim folder = Path.Combine(root, "card")
        Directory.CreateDirectory(folder)
        WritePdf(Path.Combine(folder, "a.v2.PDF"), 1)
        ' Of the three files written here, only a.v2.PDF may be listed: the upper-case extension
        ' and the extra dot still count as a PDF, while .hidden.pdf and notes.txt are left out.
        WritePdf(Path.Combine(folder, ".hidden.pdf"), 1)
        File.WriteAllText(Path.Combine(folder, "notes.txt"), "x")
        WritePdf(Path.Combine(root, "r.pdf"), 1)
        For Each picked In {root, root & Path.DirectorySeparatorChar}
            Using form As New frm_pdfSplitter()
                Dim tree = LoadRoot(form, picked)
                Assert.Equal("card", tree.Nodes(0).Nodes(folder).Text)
                Dim list = CType(Member(form, "lstDirectoryInfo"), ListView)
                ClickNode(form, tree.Nodes(0))
                Assert.Equal("r.pdf", list.Items.Cast(Of ListViewItem).Single().Text)
                ClickNode(form, tree.Nodes(0).Nodes(folder))
                Assert.Equal("a.v2.PDF", list.Items.Cast(Of ListViewItem).Single().Text)
                Assert.Equal(folder, CType(Member(form, "txt_Folderurl"), TextBox).Text)
            End Using
        Next
    End Sub

End Class
