Public Class FolderTreeTests

    ''' <summary>Sets the root as the browse button does and loads the tree.</summary>
    Private Shared Function LoadRoot(ByVal form As Form, ByVal root As String) As TreeView
        CType(Member(form, "txt_directory"), TextBox).Text = root
        SetField(form, "strStartPath", root)
        CallPrivate(form, "load_Folder")
        Return CType(Member(form, "trv_Folders"), TreeView)
    End Function

    <Fact>
    Sub RootFolderFillsTreeWithSubfolders()
        Dim root = NewFolder("root")
        Directory.CreateDirectory(Path.Combine(root, "A"))
        Directory.CreateDirectory(Path.Combine(root, "B"))
        Using form As New frmCheckPDF()
            Dim tree = LoadRoot(form, root)
            Assert.Equal(root, tree.Nodes(0).Text)
            Assert.Equal({"A", "B"}, tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t).ToArray())
            Assert.Equal(Path.Combine(root, "A"), tree.Nodes(0).Nodes(Path.Combine(root, "A")).Tag)
        End Using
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
                CallPrivate(form, "trv_Folders_BeforeExpand", tree, New TreeViewCancelEventArgs(nodeA, False, TreeViewAction.Expand))
                Assert.Equal({"A1", "A2"}, nodeA.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(t) t).ToArray())
                Dim nodeA1 = nodeA.Nodes(Path.Combine(root, "A", "A1"))
                Assert.Equal(Path.Combine(root, "A", "A1"), nodeA1.Tag)
                Assert.Equal("A1x", nodeA1.Nodes.Cast(Of TreeNode).Single().Text)
            Next
        End Using
    End Sub

End Class
