<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckPDF
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckPDF))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btn_SynctoDB = New System.Windows.Forms.Button
        Me.trv_Folders = New System.Windows.Forms.TreeView
        Me.txt_directory = New System.Windows.Forms.TextBox
        Me.btn_Filebrowser = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.lstDirectoryInfo = New System.Windows.Forms.ListView
        Me.FileName = New System.Windows.Forms.ColumnHeader
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btn_PREV = New System.Windows.Forms.Button
        Me.btn_next = New System.Windows.Forms.Button
        Me.btn_refresh = New System.Windows.Forms.Button
        Me.txt_Folderurl = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.AxAcroPDFViewer = New AxAcroPDFLib.AxAcroPDF
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt_fileurl = New System.Windows.Forms.TextBox
        Me.txt_noofpagesperfile = New System.Windows.Forms.TextBox
        Me.btn_cutter = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.btn_browsedestfolder = New System.Windows.Forms.Button
        Me.lstDestinationfiles = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.btn_refreshdestinationfolder = New System.Windows.Forms.Button
        Me.txt_destinationFolder = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.AxAcroPDFViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn_SynctoDB)
        Me.GroupBox1.Controls.Add(Me.trv_Folders)
        Me.GroupBox1.Controls.Add(Me.txt_directory)
        Me.GroupBox1.Controls.Add(Me.btn_Filebrowser)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 556)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Root Directory"
        '
        'btn_SynctoDB
        '
        Me.btn_SynctoDB.Location = New System.Drawing.Point(119, 527)
        Me.btn_SynctoDB.Name = "btn_SynctoDB"
        Me.btn_SynctoDB.Size = New System.Drawing.Size(75, 23)
        Me.btn_SynctoDB.TabIndex = 3
        Me.btn_SynctoDB.Text = "Sync"
        Me.btn_SynctoDB.UseVisualStyleBackColor = True
        '
        'trv_Folders
        '
        Me.trv_Folders.Location = New System.Drawing.Point(6, 42)
        Me.trv_Folders.Name = "trv_Folders"
        Me.trv_Folders.Size = New System.Drawing.Size(189, 479)
        Me.trv_Folders.TabIndex = 0
        '
        'txt_directory
        '
        Me.txt_directory.Location = New System.Drawing.Point(6, 16)
        Me.txt_directory.Name = "txt_directory"
        Me.txt_directory.Size = New System.Drawing.Size(156, 20)
        Me.txt_directory.TabIndex = 1
        '
        'btn_Filebrowser
        '
        Me.btn_Filebrowser.Image = CType(resources.GetObject("btn_Filebrowser.Image"), System.Drawing.Image)
        Me.btn_Filebrowser.Location = New System.Drawing.Point(168, 15)
        Me.btn_Filebrowser.Name = "btn_Filebrowser"
        Me.btn_Filebrowser.Size = New System.Drawing.Size(27, 23)
        Me.btn_Filebrowser.TabIndex = 2
        Me.btn_Filebrowser.UseVisualStyleBackColor = True
        '
        'lstDirectoryInfo
        '
        Me.lstDirectoryInfo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FileName})
        Me.lstDirectoryInfo.Location = New System.Drawing.Point(7, 43)
        Me.lstDirectoryInfo.Name = "lstDirectoryInfo"
        Me.lstDirectoryInfo.Size = New System.Drawing.Size(150, 478)
        Me.lstDirectoryInfo.TabIndex = 3
        Me.lstDirectoryInfo.UseCompatibleStateImageBehavior = False
        Me.lstDirectoryInfo.View = System.Windows.Forms.View.Details
        '
        'FileName
        '
        Me.FileName.Text = "File Name"
        Me.FileName.Width = 145
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btn_PREV)
        Me.GroupBox2.Controls.Add(Me.btn_next)
        Me.GroupBox2.Controls.Add(Me.btn_refresh)
        Me.GroupBox2.Controls.Add(Me.txt_Folderurl)
        Me.GroupBox2.Controls.Add(Me.lstDirectoryInfo)
        Me.GroupBox2.Location = New System.Drawing.Point(213, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(164, 556)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Parent Folder PDF Files"
        '
        'btn_PREV
        '
        Me.btn_PREV.Image = CType(resources.GetObject("btn_PREV.Image"), System.Drawing.Image)
        Me.btn_PREV.Location = New System.Drawing.Point(131, 44)
        Me.btn_PREV.Name = "btn_PREV"
        Me.btn_PREV.Size = New System.Drawing.Size(25, 23)
        Me.btn_PREV.TabIndex = 9
        Me.btn_PREV.UseVisualStyleBackColor = True
        '
        'btn_next
        '
        Me.btn_next.Location = New System.Drawing.Point(133, 497)
        Me.btn_next.Name = "btn_next"
        Me.btn_next.Size = New System.Drawing.Size(23, 23)
        Me.btn_next.TabIndex = 8
        Me.btn_next.Text = "v"
        Me.btn_next.UseVisualStyleBackColor = True
        '
        'btn_refresh
        '
        Me.btn_refresh.Location = New System.Drawing.Point(104, 527)
        Me.btn_refresh.Name = "btn_refresh"
        Me.btn_refresh.Size = New System.Drawing.Size(53, 23)
        Me.btn_refresh.TabIndex = 8
        Me.btn_refresh.Text = "Refresh"
        Me.btn_refresh.UseVisualStyleBackColor = True
        '
        'txt_Folderurl
        '
        Me.txt_Folderurl.Location = New System.Drawing.Point(7, 16)
        Me.txt_Folderurl.Name = "txt_Folderurl"
        Me.txt_Folderurl.Size = New System.Drawing.Size(150, 20)
        Me.txt_Folderurl.TabIndex = 9
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.AxAcroPDFViewer)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txt_fileurl)
        Me.GroupBox3.Controls.Add(Me.txt_noofpagesperfile)
        Me.GroupBox3.Controls.Add(Me.btn_cutter)
        Me.GroupBox3.Location = New System.Drawing.Point(383, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(716, 556)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "View PDF File"
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(683, 15)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(27, 23)
        Me.Button3.TabIndex = 14
        Me.Button3.UseVisualStyleBackColor = True
        '
        'AxAcroPDFViewer
        '
        Me.AxAcroPDFViewer.Enabled = True
        Me.AxAcroPDFViewer.Location = New System.Drawing.Point(7, 42)
        Me.AxAcroPDFViewer.Name = "AxAcroPDFViewer"
        Me.AxAcroPDFViewer.OcxState = CType(resources.GetObject("AxAcroPDFViewer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxAcroPDFViewer.Size = New System.Drawing.Size(703, 479)
        Me.AxAcroPDFViewer.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(556, 532)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "pages each"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(406, 532)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Split to files with"
        '
        'txt_fileurl
        '
        Me.txt_fileurl.Location = New System.Drawing.Point(7, 16)
        Me.txt_fileurl.Name = "txt_fileurl"
        Me.txt_fileurl.Size = New System.Drawing.Size(670, 20)
        Me.txt_fileurl.TabIndex = 7
        '
        'txt_noofpagesperfile
        '
        Me.txt_noofpagesperfile.Location = New System.Drawing.Point(511, 528)
        Me.txt_noofpagesperfile.Name = "txt_noofpagesperfile"
        Me.txt_noofpagesperfile.Size = New System.Drawing.Size(45, 20)
        Me.txt_noofpagesperfile.TabIndex = 11
        Me.txt_noofpagesperfile.Text = "2"
        '
        'btn_cutter
        '
        Me.btn_cutter.Location = New System.Drawing.Point(633, 527)
        Me.btn_cutter.Name = "btn_cutter"
        Me.btn_cutter.Size = New System.Drawing.Size(75, 23)
        Me.btn_cutter.TabIndex = 10
        Me.btn_cutter.Text = "Split"
        Me.btn_cutter.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Controls.Add(Me.Button1)
        Me.GroupBox4.Controls.Add(Me.btn_browsedestfolder)
        Me.GroupBox4.Controls.Add(Me.lstDestinationfiles)
        Me.GroupBox4.Controls.Add(Me.btn_refreshdestinationfolder)
        Me.GroupBox4.Controls.Add(Me.txt_destinationFolder)
        Me.GroupBox4.Location = New System.Drawing.Point(1106, 9)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(165, 556)
        Me.GroupBox4.TabIndex = 14
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Destination Folder PDF Files"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(130, 497)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(26, 23)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "v"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(130, 44)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(26, 23)
        Me.Button1.TabIndex = 14
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btn_browsedestfolder
        '
        Me.btn_browsedestfolder.Image = CType(resources.GetObject("btn_browsedestfolder.Image"), System.Drawing.Image)
        Me.btn_browsedestfolder.Location = New System.Drawing.Point(131, 13)
        Me.btn_browsedestfolder.Name = "btn_browsedestfolder"
        Me.btn_browsedestfolder.Size = New System.Drawing.Size(27, 23)
        Me.btn_browsedestfolder.TabIndex = 13
        Me.btn_browsedestfolder.UseVisualStyleBackColor = True
        '
        'lstDestinationfiles
        '
        Me.lstDestinationfiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lstDestinationfiles.Location = New System.Drawing.Point(7, 43)
        Me.lstDestinationfiles.Name = "lstDestinationfiles"
        Me.lstDestinationfiles.Size = New System.Drawing.Size(150, 478)
        Me.lstDestinationfiles.TabIndex = 10
        Me.lstDestinationfiles.UseCompatibleStateImageBehavior = False
        Me.lstDestinationfiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "File Name"
        Me.ColumnHeader1.Width = 145
        '
        'btn_refreshdestinationfolder
        '
        Me.btn_refreshdestinationfolder.Location = New System.Drawing.Point(105, 527)
        Me.btn_refreshdestinationfolder.Name = "btn_refreshdestinationfolder"
        Me.btn_refreshdestinationfolder.Size = New System.Drawing.Size(53, 23)
        Me.btn_refreshdestinationfolder.TabIndex = 11
        Me.btn_refreshdestinationfolder.Text = "Refresh"
        Me.btn_refreshdestinationfolder.UseVisualStyleBackColor = True
        '
        'txt_destinationFolder
        '
        Me.txt_destinationFolder.Location = New System.Drawing.Point(7, 16)
        Me.txt_destinationFolder.Name = "txt_destinationFolder"
        Me.txt_destinationFolder.Size = New System.Drawing.Size(118, 20)
        Me.txt_destinationFolder.TabIndex = 12
        '
        'frmCheckPDF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1280, 573)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmCheckPDF"
        Me.Text = "Check PDF Cards"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.AxAcroPDFViewer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents trv_Folders As System.Windows.Forms.TreeView
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txt_directory As System.Windows.Forms.TextBox
    Friend WithEvents btn_Filebrowser As System.Windows.Forms.Button
    Friend WithEvents lstDirectoryInfo As System.Windows.Forms.ListView
    Friend WithEvents FileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents AxAcroPDFViewer As AxAcroPDFLib.AxAcroPDF
    Friend WithEvents txt_fileurl As System.Windows.Forms.TextBox
    Friend WithEvents btn_refresh As System.Windows.Forms.Button
    Friend WithEvents txt_Folderurl As System.Windows.Forms.TextBox
    Friend WithEvents btn_cutter As System.Windows.Forms.Button
    Friend WithEvents btn_next As System.Windows.Forms.Button
    Friend WithEvents btn_PREV As System.Windows.Forms.Button
    Friend WithEvents txt_noofpagesperfile As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lstDestinationfiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btn_refreshdestinationfolder As System.Windows.Forms.Button
    Friend WithEvents txt_destinationFolder As System.Windows.Forms.TextBox
    Friend WithEvents btn_browsedestfolder As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btn_SynctoDB As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button

End Class
