''' <summary>
''' A PictureBox that shows page defaultPageNumber of the multi-page image it is given.
''' </summary>
Public Class TiffViewer
    Inherits PictureBox

    Public Property defaultPageNumber As Integer

    Public Shadows Property Image As Image
        Get
            Return MyBase.Image
        End Get
        Set(ByVal value As Image)
            If value IsNot Nothing Then
                value.SelectActiveFrame(System.Drawing.Imaging.FrameDimension.Page, defaultPageNumber)
            End If
            MyBase.Image = value
        End Set
    End Property

End Class
