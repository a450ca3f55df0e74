' Stands in for the members of the older iTextSharp API that FENVITEC's report code calls and that
' the package iTextSharp.LGPLv2.Core no longer has: the class iTextSharp.text.Color (its BLACK
' comes from the package's BaseColor) and
' Image.GetInstance(System.Drawing.Image, ImageFormat). Both hand on to the package.
Imports System.Drawing.Imaging
Imports System.IO

Namespace iTextSharp.text

    Public Class Color
        Inherits BaseColor

        Public Sub New(ByVal red As Integer, ByVal green As Integer, ByVal blue As Integer)
            MyBase.New(red, green, blue)
        End Sub

        Public Sub New(ByVal red As Integer, ByVal green As Integer, ByVal blue As Integer, ByVal alpha As Integer)
            MyBase.New(red, green, blue, alpha)
        End Sub

        Public Sub New(ByVal red As Single, ByVal green As Single, ByVal blue As Single, ByVal alpha As Single)
            MyBase.New(red, green, blue, alpha)
        End Sub
    End Class

    Public Module ImageDessin
        ''' <summary>Image.GetInstance(System.Drawing.Image, ImageFormat) of the older API.</summary>
        Public Function GetInstance(ByVal img As System.Drawing.Image, ByVal format As ImageFormat) As Image
            Using flux As New MemoryStream()
                img.Save(flux, format)
                Return Image.GetInstance(flux.ToArray())
            End Using
        End Function
    End Module

End Namespace
