''' <summary>
''' Checks the tiff form in a fresh working folder that is restored afterward: Button2 loads the
''' three-page TIFF with page 1, the all-black page, active, and Button1 then writes three .Tiff
''' files, one per page.
''' </summary>
Public Class TiffFormTests

    <Fact>
    Sub ViewShowsDefaultPageAndSplitWritesOneFilePerPage()
        Dim previous = Environment.CurrentDirectory
        Environment.CurrentDirectory = NewFolder("work")
        Try
            WriteTiff("C:\docs\8000Block.tif")
            Using form As New tiff()
                Dim viewer = CType(Member(form, "TiffViewer1"), TiffViewer)
                viewer.defaultPageNumber = 1
                CallPrivate(form, "Button2_Click", Nothing, EventArgs.Empty)
                Assert.Equal(3, viewer.Image.GetFrameCount(FrameDimension.Page))
                Assert.Equal(Color.Black.ToArgb(), CType(viewer.Image, Bitmap).GetPixel(60, 5).ToArgb())

                CallPrivate(form, "Button1_Click", Nothing, EventArgs.Empty)
                Assert.Equal(3, Directory.GetFiles(".", "C:\docs\*.Tiff").Length)
            End Using
        Finally
            Environment.CurrentDirectory = previous
        End Try
    End Sub

End Class
