' Splits a multi-page TIFF into one file per page and shows the same TIFF in a viewer control.
' Button1 opens the bitmap and counts its pages, then selects each page in turn and saves a copy
' under a new GUID name.
Imports System.IO
Imports System.Drawing.Imaging

Public Class tiff

    Private Sub tiff_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim PatchArrayFilename As String
        PatchArrayFilename = "C:\docs\8000Block.tif"
        Dim PatchFileName As String
        Dim pagecount As Integer
        Dim counter As Integer
        Dim newb As System.Drawing.Bitmap = Nothing
        Dim PathToNewFile As String
        Dim CleanFile As Boolean
        Dim Newfilename As String
        Dim FileExtension As String
        Dim TargetLocation As String

        PatchFileName = Path.GetFileNameWithoutExtension(PatchArrayFilename)
        FileExtension = ".Tiff"
        TargetLocation = "C:\docs\"

        Try
            ' The bitmap must stay open through the loop, because SelectActiveFrame and Clone read
            ' from it.
            newb = New Bitmap(PatchArrayFilename, False)
            pagecount = newb.GetFrameCount(FrameDimension.Page)
            CleanFile = True
        Catch Ex As Exception
            CleanFile = False
            If newb IsNot Nothing Then newb.Dispose()
            MessageBox.Show(Ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

        If CleanFile = True Then
            ' A file reporting no pages writes nothing but is still disposed below.
            If pagecount <> 0 Then
                For counter = 0 To (pagecount - 1)

                    ' Each page gets a fresh GUID, so a three-page TIFF yields three distinct
                    ' .Tiff files.
                    Newfilename = Guid.NewGuid.ToString

                    newb.SelectActiveFrame(FrameDimension.Page, counter)
                    ' Clone copies whichever page was just selected, so the selection must come
                    ' first.
                    Dim tempBitmap As Bitmap = newb.Clone
                    PathToNewFile = TargetLocation & Newfilename & FileExtension

                    tempBitmap.Save(PathToNewFile)
                    tempBitmap.Dispose()
                Next
            End If

            newb.Dispose()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The old image is disposed only after the new one is assigned, so the viewer never holds
        ' a disposed image.
        Dim previous As System.Drawing.Image = TiffViewer1.Image
        TiffViewer1.Image = System.Drawing.Image.FromFile("C:\docs\8000Block.tif")
        If previous IsNot Nothing Then previous.Dispose()
    End Sub
End Class
