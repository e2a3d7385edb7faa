' Lets a user browse folders, view the PDF files in them, split a chosen PDF into files of a fixed
' page count, and record folder contents and split results in a SQL Server database. Choosing a
' start folder fills the folder tree. Clicking a tree node fills the source list. Selecting an
' item, or pressing prev or next, loads the path stored in that item's image key into the viewer
' and the file path box. Splitting reads that path box, so a file from either list can be split,
' and each part is logged through AddsplitFileDetail. The database sync walks every folder below
' the start path and hands each one to AddFileDetail; both database methods share one connection
' field.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Configuration

Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO
Imports System.Data.SqlClient


Public Class frmCheckPDF

    ''' <summary>
    ''' Position of the file shown from the source list. At -1 no file is shown, so next moves to
    ''' item 0 and prev does nothing.
    ''' </summary>
    Dim indexno As Integer = -1
    ''' <summary>
    ''' Same as indexno, but for the destination list. It is reset to -1 whenever a new destination
    ''' folder is chosen and that list is rebuilt.
    ''' </summary>
    Dim indexno_d As Integer = -1
    ''' <summary>
    ''' Set only by the start-folder browse. The database sync reads it as the root to walk, so
    ''' syncing before a folder is chosen passes an empty path to Directory.GetDirectories, and that
    ''' exception is shown by the sync's catch.
    ''' </summary>
    Dim strStartPath As String = String.Empty
    Dim rootDirectoryList As New ArrayList()
    ''' <summary>
    ''' Gathers every folder at any depth below the start path. The sync fills it directly and
    ''' through the recursive GetDirectories.
    ''' </summary>
    Dim subDirectoryList As New ArrayList()
    ''' <summary>
    ''' Shared by AddFileDetail and AddsplitFileDetail. Each sets the connection string from the
    ''' SO_Conn app setting when the connection is closed, and closes it again in its Finally, so it
    ''' is open only during one call.
    ''' </summary>
    Dim conn As New SqlConnection

    Private Sub frmCheckPDF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Rebuilds the tree with the chosen folder as its single root node and that folder's immediate
    ''' subfolders as children; deeper levels are filled when a node is expanded. Each node's Tag
    ''' holds the full path that the expand and click handlers read.
    ''' </summary>
    Private Sub load_Folder()

        trv_Folders.Nodes.Clear()
        trv_Folders.Nodes.Add(txt_directory.Text, txt_directory.Text)
        trv_Folders.Nodes(txt_directory.Text).Tag = txt_directory.Text
        For Each folder As String In My.Computer.FileSystem.GetDirectories(txt_directory.Text)
            ' The key is the full path, and the text is the folder's own name, so C:\Cards\A and
            ' a drive root's C:\A both give A.
            trv_Folders.Nodes(0).Nodes.Add(folder, ExtractFilename(folder, True))
            trv_Folders.Nodes(0).Nodes(folder).Tag = folder
        Next

    End Sub

    ''' <summary>
    ''' The chosen path goes to the text box, which load_Folder reads, and to strStartPath, which is
    ''' the root for the database sync.
    ''' </summary>
    Private Sub btn_Filebrowser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Filebrowser.Click
        Dim FolderBrowserDialog1 As New FolderBrowserDialog()
        FolderBrowserDialog1.Description = "Open File Dialog"
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txt_directory.Text = FolderBrowserDialog1.SelectedPath
            strStartPath = FolderBrowserDialog1.SelectedPath
            load_Folder()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the children of the node being opened from disk on every expand, so folders created
    ''' since the last expand appear. If the node's own folder can't be read, the message is shown
    ''' and the node is left with no children.
    ''' </summary>
    Private Sub trv_Folders_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trv_Folders.BeforeExpand

        Try
            Dim dirinfo As System.IO.DirectoryInfo
            e.Node.Nodes.Clear()
            For Each folder As String In My.Computer.FileSystem.GetDirectories(e.Node.Tag)
                dirinfo = My.Computer.FileSystem.GetDirectoryInfo(folder)

                e.Node.Nodes.Add(folder, dirinfo.Name)
                e.Node.Nodes(folder).Tag = dirinfo.FullName

                ' Loading one level further down gives each child an expand marker when it has
                ' subfolders. A child that denies access gets none, and the next child is listed.
                Try
                    For Each sub_folder As String In My.Computer.FileSystem.GetDirectories(e.Node.Nodes(folder).Tag)
                        dirinfo = My.Computer.FileSystem.GetDirectoryInfo(sub_folder)
                        e.Node.Nodes(folder).Nodes.Add(sub_folder, dirinfo.Name)
                        e.Node.Nodes(folder).Nodes(sub_folder).Tag = dirinfo.FullName
                    Next
                Catch ex As UnauthorizedAccessException
                End Try
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Responds to left clicks only. It lists the non-hidden PDF files directly in the clicked
    ''' folder, not in its subfolders, and puts the folder path into the box that the refresh button
    ''' reads.
    ''' </summary>
    Private Sub trv_Folders_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trv_Folders.NodeMouseClick
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                lstDirectoryInfo.Items.Clear()
                ' A new list starts with no item shown, so any item selected in it opens.
                indexno = -1
                txt_Folderurl.Text = e.Node.Tag
                For Each file As String In My.Computer.FileSystem.GetFiles(e.Node.Tag)
                    Dim fileinfo As System.IO.FileInfo
                    fileinfo = My.Computer.FileSystem.GetFileInfo(file)
                    ' Attributes.ToString joins the names of the set flags with commas, as in
                    ' "Hidden, Archive", so the Contains test catches hidden files whatever other
                    ' flags are set.
                    If fileinfo.Attributes.ToString.Contains(FileAttributes.Hidden.ToString) = True Then
                    Else
                        ' The extension is taken as everything after the last dot, compared in
                        ' upper case.
                        If UCase(file.Substring(file.LastIndexOf(".") + 1)) = "PDF" Then
                            ' The item text is the file name, and the image key holds the full
                            ' path. The viewer and the prev and next buttons read that key as the
                            ' file to open.
                            lstDirectoryInfo.Items.Add(ExtractFilename(file, True), file)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Fires both when an item is selected and when one is deselected. The viewer loads only when
    ''' the focused item differs from the one last shown, so the old item's deselect event, or
    ''' reselecting the same item, does not load the file again.
    ''' </summary>
    Private Sub lstDirectoryInfo_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstDirectoryInfo.ItemSelectionChanged

        If indexno <> lstDirectoryInfo.FocusedItem.Index Then
            ' The full path comes from the image key, where the code that fills the list stores
            ' it.
            txt_fileurl.Text = lstDirectoryInfo.Items(lstDirectoryInfo.FocusedItem.Index).ImageKey
            Me.AxAcroPDFViewer.LoadFile(lstDirectoryInfo.Items(lstDirectoryInfo.FocusedItem.Index).ImageKey)

        End If
        indexno = lstDirectoryInfo.FocusedItem.Index
        txt_fileurl.Focus()

        ' Forces the focused item back to selected, so a deselect leaves the shown file still
        ' highlighted. Setting it raises this handler once more, but that call finds indexno
        ' unchanged and does not reload.
        lstDirectoryInfo.Items(indexno).Selected = True


    End Sub

    Private Sub btn_refreshdestinationfolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_refreshdestinationfolder.Click
        refresh_Folder(txt_destinationFolder.Text.Trim, lstDestinationfiles)
    End Sub
    ''' <summary>
    ''' Re-reads the folder in the path box. indexno keeps its value, so prev and next continue from
    ''' the old position in the reloaded list.
    ''' </summary>
    Private Sub btn_refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_refresh.Click
        refresh_Folder(txt_Folderurl.Text.Trim, lstDirectoryInfo)
    End Sub

    ''' <summary>
    ''' Clears the given list and refills it with the non-hidden PDF files directly in path. It
    ''' serves both refresh buttons, the destination browse and the split. A missing or empty path
    ''' shows the exception message and leaves the list empty.
    ''' </summary>
    Private Sub refresh_Folder(ByVal path As String, ByVal dirbox As ListView)
        Try
            dirbox.Items.Clear()
            Dim fileinfo As System.IO.FileInfo
            For Each file As String In My.Computer.FileSystem.GetFiles(path)
                fileinfo = My.Computer.FileSystem.GetFileInfo(file)
                If fileinfo.Attributes.ToString.Contains(FileAttributes.Hidden.ToString) = True Then
                Else
                    ' Extension includes the dot, so report.pdf gives ".pdf", which becomes
                    ' ".PDF"; a name with no dot gives an empty extension and is skipped.
                    If UCase(fileinfo.Extension) = ".PDF" Then
                        dirbox.Items.Add(ExtractFilename(file, True), file)
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Moves one item down the source list and loads it, and does nothing at the last item. It
    ''' follows indexno rather than the list's selection, so the highlight stays on the item last
    ''' clicked.
    ''' </summary>
    Private Sub btn_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_next.Click
        If indexno < lstDirectoryInfo.Items.Count - 1 Then
            indexno = indexno + 1
            txt_fileurl.Text = lstDirectoryInfo.Items(indexno).ImageKey
            Me.AxAcroPDFViewer.LoadFile(lstDirectoryInfo.Items(indexno).ImageKey)
        End If
    End Sub

    ''' <summary>
    ''' Splits the PDF in the path box into files of splitpages pages each, with the last file
    ''' taking whatever pages remain. The parts go into the destination folder, named after the
    ''' source plus _1, _2 and so on.
    ''' </summary>
    Private Sub btn_cutter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_cutter.Click

        'errorcatch
        If txt_fileurl.Text.Trim = "" Then
            MessageBox.Show("Choose PDF file to split.", "PDF Splitter", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If txt_destinationFolder.Text.Trim = "" Then
            MessageBox.Show("Choose Destination Folder to keep the splitted PDF file.", "PDF Splitter", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim splitpages As Integer
        Try
            ' CInt rounds a decimal entry, so 3.6 becomes 4, and text that can't be converted goes
            ' to the catch. Zero passes this check, then throws at the Mod below, and the outer
            ' catch shows that error.
            splitpages = CInt(txt_noofpagesperfile.Text)
        Catch ex As Exception
            MessageBox.Show("Add correct no of pages per file to split.", "PDF Splitter", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        Dim pdffilepath As String
        pdffilepath = txt_fileurl.Text.Trim


        Try

            ' Pages can be added to another PdfSharp document only from a document opened in
            ' Import mode.
            Using document As Global.PdfSharp.Pdf.PdfDocument = Global.PdfSharp.Pdf.IO.PdfReader.Open(pdffilepath, Global.PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)


                ' Raised by one before each page is taken, so the first page is index 0.
                Dim pagenumber As Integer = -1
                ' For 10 pages and 3 per file, 10 Mod 3 is 1 and (10 - 1) / 3 gives 3 full files;
                ' the remainder then raises totalpages to 4, so the parts hold pages 1-3, 4-6, 7-9
                ' and 10. Subtracting the remainder first makes the division exact, so converting
                ' the result of / to Integer never rounds.
                Dim totalpages As Integer = (document.PageCount - (document.PageCount Mod splitpages)) / splitpages
                Dim remainingpages As Integer = document.PageCount Mod splitpages
                If remainingpages > 0 Then
                    totalpages = totalpages + 1
                End If
                For i = 1 To totalpages
                    Using splitdocument As New Global.PdfSharp.Pdf.PdfDocument

                        ' Each part keeps the PDF version of its source.
                        splitdocument.Version = document.Version

                        ' Only the last part takes the remainder. When the pages divide evenly,
                        ' every part takes exactly splitpages pages.
                        If i = totalpages And remainingpages > 0 Then
                            For j = 1 To remainingpages
                                pagenumber = pagenumber + 1
                                splitdocument.AddPage(document.Pages(pagenumber))
                            Next
                        Else
                            For j = 1 To splitpages
                                pagenumber = pagenumber + 1
                                splitdocument.AddPage(document.Pages(pagenumber))
                            Next
                        End If
                        splitdocument.Save(txt_destinationFolder.Text.Trim & Path.DirectorySeparatorChar & ExtractFilename(pdffilepath, False) & "_" & i & ".pdf")
                        ' The saved part is reopened for information only, to read its full path
                        ' and page count. These are logged together with the source path.
                        Dim savedsplitdocument As Global.PdfSharp.Pdf.PdfDocument = Global.PdfSharp.Pdf.IO.PdfReader.Open(txt_destinationFolder.Text.Trim & Path.DirectorySeparatorChar & ExtractFilename(pdffilepath, False) & "_" & i & ".pdf", PdfDocumentOpenMode.InformationOnly)
                        AddsplitFileDetail(pdffilepath, savedsplitdocument.FullPath, ExtractFilename(savedsplitdocument.FullPath, True), savedsplitdocument.PageCount)

                    End Using
                Next
            End Using

            MessageBox.Show(ExtractFilename(txt_fileurl.Text.Trim, True) & " file splitting Completed.", "PDF Splitter", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Reloads the destination list so the new parts appear in it.
            refresh_Folder(txt_destinationFolder.Text.Trim, lstDestinationfiles)
        Catch ex As Global.PdfSharp.Pdf.IO.PdfReaderException
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the text after the last directory separator. Without the extension it keeps only the
    ''' part before the first dot, so C:\x\card.v2.pdf gives card.
    ''' </summary>
    Private Function ExtractFilename(ByVal StrPath As String, Optional ByVal WithExt As Boolean = False) As String

        'pick a file path - StrPath 

        Dim StrFileName As String = ""


        'Pick the last item from array result

        StrFileName = Split(StrPath, Path.DirectorySeparatorChar)(UBound(Split(StrPath, Path.DirectorySeparatorChar)))
        ' The split code uses the form without the extension, so card.v2.pdf is split into
        ' card_1.pdf, card_2.pdf and so on.
        If WithExt = False Then
            'remove the extension

            StrFileName = Split(StrFileName, ".")(0)
        End If

        ' A path that ends in the separator, such as the drive root C:\, gives an empty name, and
        ' a bare name with no separator comes back whole.
        Return StrFileName

    End Function

    ''' <summary>
    ''' Moves one item up the source list and loads it. It stops at item 0, and does nothing while
    ''' indexno is -1.
    ''' </summary>
    Private Sub btn_PREV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_PREV.Click
        If indexno > 0 Then
            indexno = indexno - 1
            txt_fileurl.Text = lstDirectoryInfo.Items(indexno).ImageKey
            Me.AxAcroPDFViewer.LoadFile(lstDirectoryInfo.Items(indexno).ImageKey)
        End If
    End Sub


    Private Sub btn_browsedestfolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_browsedestfolder.Click
        Dim FolderBrowserDialog1 As New FolderBrowserDialog()
        FolderBrowserDialog1.Description = "Open File Dialog"
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            txt_destinationFolder.Text = FolderBrowserDialog1.SelectedPath
            indexno_d = -1
            refresh_Folder(txt_destinationFolder.Text.Trim, lstDestinationfiles)
        End If
    End Sub
    ''' <summary>
    ''' Works like the source list's handler but uses indexno_d. Both handlers write the same path
    ''' box, so the split acts on whichever list was clicked last.
    ''' </summary>
    Private Sub lstDestinationfiles_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstDestinationfiles.ItemSelectionChanged
        If indexno_d <> lstDestinationfiles.FocusedItem.Index Then
            txt_fileurl.Text = lstDestinationfiles.Items(lstDestinationfiles.FocusedItem.Index).ImageKey
            Me.AxAcroPDFViewer.LoadFile(lstDestinationfiles.Items(lstDestinationfiles.FocusedItem.Index).ImageKey)

        End If
        indexno_d = lstDestinationfiles.FocusedItem.Index
        txt_fileurl.Focus()

        lstDestinationfiles.Items(indexno_d).Selected = True

    End Sub

    ''' <summary>
    ''' Moves one item up the destination list and loads it. It stops at item 0.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If indexno_d > 0 Then
            indexno_d = indexno_d - 1
            txt_fileurl.Text = lstDestinationfiles.Items(indexno_d).ImageKey
            Me.AxAcroPDFViewer.LoadFile(lstDestinationfiles.Items(indexno_d).ImageKey)
        End If
    End Sub

    ''' <summary>
    ''' Moves one item down the destination list and loads it. It stops at the last item.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If indexno_d < lstDestinationfiles.Items.Count - 1 Then
            indexno_d = indexno_d + 1
            txt_fileurl.Text = lstDestinationfiles.Items(indexno_d).ImageKey
            Me.AxAcroPDFViewer.LoadFile(lstDestinationfiles.Items(indexno_d).ImageKey)
        End If

    End Sub

#Region "DB Sync"

    ''' <summary>
    ''' Calls AddFileDetail once for each folder below strStartPath. The start folder is in neither
    ''' list, so its own files are not recorded. A folder that can't be read stops the walk at that
    ''' point, and Finally restores the cursor either way.
    ''' </summary>
    Private Sub btn_SynctoDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SynctoDB.Click

        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        Try
            Dim directories As String() = Directory.GetDirectories(strStartPath)
            Dim subDirectories As String()
            ' The second-level folders are added here, and GetDirectories(s) adds the same folders
            ' again as its first step, so each appears twice. The Distinct on the merge leaves a
            ' single call per folder.
            rootDirectoryList.AddRange(directories)
            For Each s As String In directories
                subDirectories = Directory.GetDirectories(s)
                subDirectoryList.AddRange(subDirectories)
                GetDirectories(s, subDirectoryList)
            Next
            For Each folder As String In rootDirectoryList.ToArray().Concat(subDirectoryList.ToArray()).Distinct()
                AddFileDetail(folder)
            Next
            ' The message depends only on whether the start folder has subfolders, not on how many
            ' files were found.
            If directories.Length = 0 Then
                MessageBox.Show("Files not available", "File Detail", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("File detail added successfully", "File Detail", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.Cursor = Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Works depth first: it appends every subfolder of subStartPath to subDirectoryList, then
    ''' recurses into each one, so the list ends up with all folders at any depth below it.
    ''' </summary>
    Sub GetDirectories(ByVal subStartPath As String, ByRef DirectoryList As ArrayList)

        Dim subDirectories As String() = Directory.GetDirectories(subStartPath)
        subDirectoryList.AddRange(subDirectories)

        For Each foldername As String In subDirectories
            GetDirectories(foldername, subDirectoryList)
        Next
    End Sub

    ''' <summary>
    ''' Replaces the database rows for one folder. It first removes the rows keyed by the folder's
    ''' name and path, then adds one row per file with its name, full path and page count. A folder
    ''' with no files returns before any database call, so its old rows stay.
    ''' </summary>
    Private Sub AddFileDetail(ByVal strDir As String)

        Dim filestr_debug As String = ""
        Try
            Dim filelist As ReadOnlyCollection(Of String)
            filelist = My.Computer.FileSystem.GetFiles(strDir)
            If filelist.Count = 0 Then
                Exit Sub
            End If
            Dim di As New DirectoryInfo(strDir)
            Dim fileinfos As FileInfo() = di.GetFiles()

            If conn.State = Data.ConnectionState.Closed Then
                conn.ConnectionString = ConfigurationSettings.AppSettings("SO_Conn").ToString
                conn.Open()
            End If


            Dim sqlRemoveExstingFileDetail As SqlCommand = New SqlCommand("[RemoveExstingParentFileDetail_Data]", conn)
            sqlRemoveExstingFileDetail.CommandType = CommandType.StoredProcedure
            sqlRemoveExstingFileDetail.Parameters.Add(New SqlParameter("@parent_folder", di.Name))
            sqlRemoveExstingFileDetail.Parameters.Add(New SqlParameter("@file_path", strDir))
            sqlRemoveExstingFileDetail.ExecuteNonQuery()

            For Each fileinfo As FileInfo In fileinfos
                Dim sqlAddFileDetail As SqlCommand = New SqlCommand("[AddParentFileDetail_Data]", conn)
                sqlAddFileDetail.CommandType = CommandType.StoredProcedure
                sqlAddFileDetail.Parameters.Add(New SqlParameter("@parent_folder", di.Name))
                sqlAddFileDetail.Parameters.Add(New SqlParameter("@file_name", fileinfo.Name))
                sqlAddFileDetail.Parameters.Add(New SqlParameter("@file_path", fileinfo.DirectoryName & Path.DirectorySeparatorChar & fileinfo.Name))
                ' Keeps the path of the file being processed, so the error message names the file
                ' that failed.
                filestr_debug = fileinfo.DirectoryName & Path.DirectorySeparatorChar & fileinfo.Name


                If UCase(fileinfo.Extension) = ".PDF" Then
                    Dim pdffile As PdfDocument = Nothing

                    Try
                        pdffile = Service_Card_Scraping.PdfSharp.Pdf.IO.CompatiblePdfReader.Open(fileinfo.DirectoryName & Path.DirectorySeparatorChar & fileinfo.Name)
                    Catch ex As Exception
                        ' When the open fails pdffile stays Nothing, so exactly one
                        ' @file_pagecount is added either way.
                        sqlAddFileDetail.Parameters.Add(New SqlParameter("@file_pagecount", 0))
                    End Try

                    If pdffile IsNot Nothing Then
                        sqlAddFileDetail.Parameters.Add(New SqlParameter("@file_pagecount", pdffile.PageCount))
                    End If
                    sqlAddFileDetail.ExecuteNonQuery()
                ElseIf UCase(fileinfo.Extension) = ".TIF" Then
                    Try
                        Dim bmp As Bitmap = Nothing
                        ' A multi-page TIFF reports one frame per page in the Page dimension, so a
                        ' three-page scan gives 3. A file that fails to load is stored with 0.
                        bmp = New Bitmap(fileinfo.DirectoryName & Path.DirectorySeparatorChar & fileinfo.Name, False)
                        sqlAddFileDetail.Parameters.Add(New SqlParameter("@file_pagecount", bmp.GetFrameCount(System.Drawing.Imaging.FrameDimension.Page)))
                        bmp.Dispose()
                    Catch ex As Exception
                        sqlAddFileDetail.Parameters.Add(New SqlParameter("@file_pagecount", 0))
                    End Try

                    sqlAddFileDetail.ExecuteNonQuery()
                Else
                    sqlAddFileDetail.Parameters.Add(New SqlParameter("@file_pagecount", 0))
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message & filestr_debug, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is closed after each folder, so the next call opens it again through
            ' the Closed check.
            If conn.State = Data.ConnectionState.Open Then
                conn.Close()

            End If
        End Try

    End Sub

    ''' <summary>
    ''' Opens a PDF from a stream for page import. When PdfSharp rejects the file, iTextSharp
    ''' rewrites it as a PDF 1.4 copy with its form fields flattened into page content, and that
    ''' copy is opened instead. The position is reset because the first attempt may have moved it,
    ''' and CloseStream False keeps the memory stream open after the stamper closes. If the copy
    ''' also fails, that exception reaches the caller.
    ''' </summary>
    Public Shared Function Open(ByVal sourceStream As MemoryStream) As PdfDocument
        Dim document As PdfDocument = Nothing
        sourceStream.Position = 0
        Try
            document = Global.PdfSharp.Pdf.IO.PdfReader.Open(sourceStream, PdfDocumentOpenMode.Import)
        Catch ex As PdfReaderException
            sourceStream.Position = 0
            Dim myMemoryStream As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim reader As iTextSharp.text.pdf.PdfReader = New iTextSharp.text.pdf.PdfReader(sourceStream)
            Dim stamper As iTextSharp.text.pdf.PdfStamper
            stamper = New iTextSharp.text.pdf.PdfStamper(reader, myMemoryStream)
            stamper.FormFlattening = True
            stamper.Writer.SetPdfVersion(iTextSharp.text.pdf.PdfWriter.PdfVersion14)
            stamper.Writer.CloseStream = False
            stamper.Close()
            document = Global.PdfSharp.Pdf.IO.PdfReader.Open(myMemoryStream, PdfDocumentOpenMode.Import)

        End Try
        Return document
    End Function

    ''' <summary>
    ''' Logs one split part: its source path, its own path and name, and its page count. It is
    ''' called once per part inside the split loop, so the connection opens and closes once per
    ''' part. A database failure shows a message for that part, and the split goes on to the next.
    ''' </summary>
    Private Sub AddsplitFileDetail(ByVal parent_file As String, ByVal split_file As String, ByVal split_filename As String, ByVal file_pagecount As Integer)
        Try
            If conn.State = Data.ConnectionState.Closed Then
                conn.ConnectionString = ConfigurationSettings.AppSettings("SO_Conn").ToString
                conn.Open()
            End If

            Dim sqlAddSplitFileDetail As SqlCommand = New SqlCommand("[AddSplitFileDetail_Data]", conn)
            sqlAddSplitFileDetail.CommandType = CommandType.StoredProcedure
            sqlAddSplitFileDetail.Parameters.Add(New SqlParameter("@parent_file", parent_file))
            sqlAddSplitFileDetail.Parameters.Add(New SqlParameter("@split_file", split_file))
            sqlAddSplitFileDetail.Parameters.Add(New SqlParameter("@split_filename", split_filename))
            sqlAddSplitFileDetail.Parameters.Add(New SqlParameter("@file_pagecount", file_pagecount))
            sqlAddSplitFileDetail.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If conn.State = Data.ConnectionState.Open Then
                conn.Close()
            End If
        End Try

    End Sub

#End Region

End Class
