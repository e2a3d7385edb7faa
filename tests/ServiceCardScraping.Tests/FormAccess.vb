<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reaches a form's Friend controls and fields and calls its Private handlers, as the form's
''' own events would.
''' </summary>
Module FormAccess

    ''' <summary>
    ''' Instance members both public and non-public are searched, so Friend controls and Private
    ''' fields and handlers are all reached.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Function Member(ByVal form As Object, ByVal name As String) As Object
        ' A property is tried first because VB WithEvents controls are exposed as properties;
        ' anything else falls back to a field, and a name that matches neither fails with a
        ' NullReferenceException.
        Dim prop = form.GetType().GetProperty(name, Flags)
        If prop IsNot Nothing Then Return prop.GetValue(form)
        Return form.GetType().GetField(name, Flags).GetValue(form)
    End Function

    Sub SetField(ByVal form As Object, ByVal name As String, ByVal value As Object)
        form.GetType().GetField(name, Flags).SetValue(form, value)
    End Sub

    ''' <summary>
    ''' args must match the handler's parameters in number and type, since Invoke passes them
    ''' unchanged.
    ''' </summary>
    Function CallPrivate(ByVal form As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return form.GetType().GetMethod(name, Flags).Invoke(form, args)
    End Function

    Function NewFolder(ParamArray parts As String()) As String
        ' Each call makes a fresh folder under an 8-hex-character random name, so tests never see
        ' each other's files; the parts nest under it, for example "x.y" then "root".
        Dim folder = Path.Combine(Path.GetTempPath(), "scs-" & Guid.NewGuid().ToString("N").Substring(0, 8), Path.Combine(parts))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Sets the root as the browse button does and loads the tree.</summary>
    Function LoadRoot(ByVal form As Form, ByVal root As String) As TreeView
        ' Both the text box and strStartPath are set before load_Folder runs, as the browse button
        ' leaves them.
        CType(Member(form, "txt_directory"), TextBox).Text = root
        SetField(form, "strStartPath", root)
        CallPrivate(form, "load_Folder")
        Return CType(Member(form, "trv_Folders"), TreeView)
    End Function

    Sub ClickNode(ByVal form As Form, ByVal node As TreeNode)
        ' The node's own TreeView is passed as the sender, with a single left click at 0,0.
        CallPrivate(form, "trv_Folders_NodeMouseClick", node.TreeView, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
    End Sub

    Function ImageKeys(ByVal list As ListView) As String()
        ' Keys are sorted so tests compare them without depending on list order; in these tests
        ' each item's ImageKey holds the file's full path.
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) i.ImageKey).OrderBy(Function(k) k).ToArray()
    End Function

    Sub WritePdf(ByVal file As String, ByVal pages As Integer)
        Using document As New PdfSharp.Pdf.PdfDocument()
            For i = 1 To pages
                document.AddPage()
            Next
            document.Save(file)
        End Using
    End Sub

    ''' <summary>Runs action and closes each message box it opens, returning their messages.</summary>
    Function Messages(ByVal action As Action) As List(Of String)
        Dim seen As New List(Of String)
        ' This is a WinForms timer, so its Tick runs on the UI thread inside the modal loop of any
        ' box that action opens, closing it and letting action continue.
        Using closer As New Timer With {.Interval = 50}
            AddHandler closer.Tick,
                Sub()
                    ' Boxes are found by the form type's name, and their text is read from that
                    ' form's msgbox_text field.
                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToArray()
                        seen.Add(CStr(Member(box, "msgbox_text")))
                        box.Close()
                    Next
                End Sub
            closer.Start()
            action()
        End Using
        ' Messages come back in the order they were closed, and an action that shows none gives an
        ' empty list.
        Return seen
    End Function

    ''' <summary>
    ''' A bilevel Group 4 TIFF of three 64x48 pages: white, black, and black on its left half.
    ''' libgdiplus can't write one (SaveAdd is not implemented), so its bytes stand here.
    ''' </summary>
    Sub WriteTiff(ByVal path As String)
        File.WriteAllBytes(path, Convert.FromBase64String(
            "SUkqABIAAAD///////8AEAEADgD+AAQAAQAAAAIAAAAAAQMAAQAAAEAAAAABAQMAAQAAADAAAAACAQMAAQAAAAEA" &
            "AAADAQMAAQAAAAQAAAAGAQMAAQAAAAAAAAAKAQMAAQAAAAEAAAARAQQAAQAAAAgAAAASAQMAAQAAAAEAAAAVAQMA" &
            "AQAAAAEAAAAWAQMAAQAAADAAAAAXAQQAAQAAAAkAAAAcAQMAAQAAAAEAAAApAQMAAgAAAAAAAwDUAAAAJqB4b///" &
            "////////////+ACACAAOAP4ABAABAAAAAgAAAAABAwABAAAAQAAAAAEBAwABAAAAMAAAAAIBAwABAAAAAQAAAAMB" &
            "AwABAAAABAAAAAYBAwABAAAAAAAAAAoBAwABAAAAAQAAABEBBAABAAAAwAAAABIBAwABAAAAAQAAABUBAwABAAAA" &
            "AQAAABYBAwABAAAAMAAAABcBBAABAAAAEwAAABwBAwABAAAAAQAAACkBAwACAAAAAQADAJoBAAAmoNX/////////" &
            "//////////////gAgAgOAP4ABAABAAAAAgAAAAABAwABAAAAQAAAAAEBAwABAAAAMAAAAAIBAwABAAAAAQAAAAMB" &
            "AwABAAAABAAAAAYBAwABAAAAAAAAAAoBAwABAAAAAQAAABEBBAABAAAAggEAABIBAwABAAAAAQAAABUBAwABAAAA" &
            "AQAAABYBAwABAAAAMAAAABcBBAABAAAAGAAAABwBAwABAAAAAQAAACkBAwACAAAAAgADAAAAAAA="))
    End Sub

End Module
