' Stand-in for Adobe Reader's ActiveX PDF viewer (AxAcroPDFLib.AxAcroPDF), a renderer that can't
' be had here. It renders nothing: it shows the path of the file it was given as its text.

Namespace AxAcroPDFLib

    Public Class AxAcroPDF
        Inherits Label
        Implements ISupportInitialize

        Public Property OcxState As AxHost.State

        Public Function LoadFile(ByVal fileName As String) As Boolean
            Text = fileName
            Return True
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
