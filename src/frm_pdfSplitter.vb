' Lets the user pick a folder, shows it as a tree of subfolders, and lists the non-hidden PDF
' files of whichever folder is left-clicked. Every tree node is keyed and tagged with its full
' path. The expand and click handlers read that tag to query the disk. The tree is filled lazily,
' two levels below whatever node is being built or expanded.
Imports System.IO
Imports System.Data.SqlClient

Public Class frm_pdfSplitter

    Private strStartPath As String = String.Empty
    Dim directoryList As New ArrayList()
    Dim subDirectoryList As New ArrayList()
    Dim conn As New SqlConnection()

    Private Sub frm_pdfSplitter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btn_Filebrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Filebrowser.Click
        Dim fb As New FolderBrowserDialog
        fb.Description = "Open File Dialog"

        If fb.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txt_directory.Text = fb.SelectedPath
            strStartPath = fb.SelectedPath
            ' load_Folder reads txt_directory.Text, not strStartPath, so the text box must be set
            ' before this call.
            load_Folder()

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the tree from scratch, with the chosen folder as the only root and its immediate
    ''' subfolders as children, so the root shows an expand mark.
    ''' </summary>
    Private Sub load_Folder()
        trv_Folders.Nodes.Clear()
        trv_Folders.Nodes.Add(txt_directory.Text, txt_directory.Text)
        ' The key equals the text just added, so lookup by that path finds the root node.
        trv_Folders.Nodes.Item(txt_directory.Text).Tag = txt_directory.Text

        For Each Folder As String In My.Computer.FileSystem.GetDirectories(txt_directory.Text)
            ' The folder's own name, so "C:\Scans\2020" and a drive root's "C:\2020" both give
            ' "2020".
            trv_Folders.Nodes.Item(0).Nodes.Add(Folder, Path.GetFileName(Folder))
            trv_Folders.Nodes.Item(0).Nodes.Item(Folder).Tag = Folder
        Next


    End Sub
    ''' <summary>
    ''' Each expansion rebuilds the node's children from disk. It also loads every child's own
    ''' subfolders, so a child shows an expand mark only when it has subfolders.
    ''' </summary>
    Private Sub trv_Folders_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trv_Folders.BeforeExpand
        Dim _DirectoryInfo As System.IO.DirectoryInfo

        Try
            e.Node.Nodes.Clear()
            For Each _Dir As String In My.Computer.FileSystem.GetDirectories(e.Node.Tag)
                _DirectoryInfo = My.Computer.FileSystem.GetDirectoryInfo(_Dir)
                e.Node.Nodes.Add(_Dir, _DirectoryInfo.Name)
                e.Node.Nodes(_Dir).Tag = _DirectoryInfo.FullName

                ' A child that denies access gets no expand mark, and the next child is listed.
                Try
                    For Each _SubDir As String In My.Computer.FileSystem.GetDirectories(e.Node.Nodes(_Dir).Tag)
                        _DirectoryInfo = My.Computer.FileSystem.GetDirectoryInfo(_SubDir)
                        e.Node.Nodes(_Dir).Nodes.Add(_SubDir, _DirectoryInfo.Name)
                        e.Node.Nodes(_Dir).Nodes(_SubDir).Tag = _DirectoryInfo.FullName
                    Next
                Catch ex As UnauthorizedAccessException
                End Try

            Next
        Catch ex As Exception
            ' Any other failure, such as access denied on the node's own folder, leaves whatever
            ' children were added before the error.
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub trv_Folders_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trv_Folders.NodeMouseClick

        Dim _DirectoryInfo As System.IO.DirectoryInfo
        Dim _fileInfo As System.IO.FileInfo

        Try
            ' Other mouse buttons leave the list and path box unchanged.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                lstDirectoryInfo.Items.Clear()
                txt_Folderurl.Text = e.Node.Tag

                ' Only files directly in the folder are listed, not files in its subfolders.
                For Each _Files As String In My.Computer.FileSystem.GetFiles(e.Node.Tag)
                    _fileInfo = My.Computer.FileSystem.GetFileInfo(_Files)

                    ' Skip any hidden files.
                    If (_fileInfo.Attributes.ToString().Contains(FileAttributes.Hidden.ToString())) Then Continue For

                    ' Takes the text after the last dot, case-insensitively, so "a.Pdf" matches
                    ' but "a.pdf.bak" does not. With no dot, LastIndexOf gives -1, so the whole
                    ' path is compared.
                    If UCase(_Files.Substring(_Files.LastIndexOf(".") + 1)) = "PDF" Then
                        ' Shows the bare file name.
                        lstDirectoryInfo.Items.Add(Path.GetFileName(_Files), _Files)

                    End If

                Next

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
