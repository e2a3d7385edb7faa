<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_pdfSplitter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_pdfSplitter))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btn_SynctoDB = New System.Windows.Forms.Button()
        Me.trv_Folders = New System.Windows.Forms.TreeView()
        Me.txt_directory = New System.Windows.Forms.TextBox()
        Me.btn_Filebrowser = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btn_PREV = New System.Windows.Forms.Button()
        Me.btn_next = New System.Windows.Forms.Button()
        Me.btn_refresh = New System.Windows.Forms.Button()
        Me.txt_Folderurl = New System.Windows.Forms.TextBox()
        Me.lstDirectoryInfo = New System.Windows.Forms.ListView()
        Me.FileName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btn_SynctoDB)
        Me.GroupBox1.Controls.Add(Me.trv_Folders)
        Me.GroupBox1.Controls.Add(Me.txt_directory)
        Me.GroupBox1.Controls.Add(Me.btn_Filebrowser)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 556)
        Me.GroupBox1.TabIndex = 1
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btn_PREV)
        Me.GroupBox2.Controls.Add(Me.btn_next)
        Me.GroupBox2.Controls.Add(Me.btn_refresh)
        Me.GroupBox2.Controls.Add(Me.txt_Folderurl)
        Me.GroupBox2.Controls.Add(Me.lstDirectoryInfo)
        Me.GroupBox2.Location = New System.Drawing.Point(218, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(164, 556)
        Me.GroupBox2.TabIndex = 6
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
        'frm_pdfSplitter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1241, 579)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frm_pdfSplitter"
        Me.Text = "pdf Splitter"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_SynctoDB As System.Windows.Forms.Button
    Friend WithEvents trv_Folders As System.Windows.Forms.TreeView
    Friend WithEvents txt_directory As System.Windows.Forms.TextBox
    Friend WithEvents btn_Filebrowser As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_PREV As System.Windows.Forms.Button
    Friend WithEvents btn_next As System.Windows.Forms.Button
    Friend WithEvents btn_refresh As System.Windows.Forms.Button
    Friend WithEvents txt_Folderurl As System.Windows.Forms.TextBox
    Friend WithEvents lstDirectoryInfo As System.Windows.Forms.ListView
    Friend WithEvents FileName As System.Windows.Forms.ColumnHeader

End Class
