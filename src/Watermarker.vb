Public Enum WatermarkPosition
    Absolute
End Enum

''' <summary>
''' Draws a watermark on the image it was made with, in place, so that Image keeps its format.
''' </summary>
Public Class Watermarker
    Public ReadOnly Property Image As Image
    Public Property Position As WatermarkPosition
    Public Property PositionX As Integer
    Public Property PositionY As Integer
    ' Absolute, the only position, places the mark at PositionX, PositionY without a margin.
    Public Property Margin As Padding
    Public Property Opacity As Single = 1.0F
    Public Property TransparentColor As Color
    Public Property ScaleRatio As Single = 1.0F

    Public Sub New(ByVal Imagen As Image)
        Image = Imagen
    End Sub

    ''' <summary>
    ''' Draws the mark at PositionX, PositionY, its size times ScaleRatio, blended at Opacity, with
    ''' its pixels of TransparentColor left out.
    ''' </summary>
    Public Sub DrawImage(ByVal Marca As Image)
        Using Atributos As New Imaging.ImageAttributes(), Lienzo As Graphics = Graphics.FromImage(Image)
            Atributos.SetColorMatrix(New Imaging.ColorMatrix() With {.Matrix33 = Opacity})
            Atributos.SetColorKey(TransparentColor, TransparentColor)
            Lienzo.DrawImage(Marca, New Rectangle(PositionX, PositionY, CInt(Marca.Width * ScaleRatio), CInt(Marca.Height * ScaleRatio)),
                             0, 0, Marca.Width, Marca.Height, GraphicsUnit.Pixel, Atributos)
        End Using
    End Sub
End Class
