''' <summary>
''' Checks the watermark on its own and in the scan path. One test draws a scaled, half-opaque mark
''' with Watermarker and samples pixels inside it, outside it and on its keyed-out part. The other
''' scans grey faces through the form and reads back the TIFF files it wrote.
''' </summary>
Public Class MarcaAguaTests

    Private Shared Sub Cerca(ByVal R As Integer, ByVal G As Integer, ByVal B As Integer, ByVal Real As Color)
        ' A tolerance of 3 per channel allows for rounding in blending, as when half of 255 comes
        ' out as 127 or 128.
        Assert.True(Math.Abs(Real.R - R) <= 3 AndAlso Math.Abs(Real.G - G) <= 3 AndAlso Math.Abs(Real.B - B) <= 3, $"{R},{G},{B} expected, {Real} found")
    End Sub

    ''' <summary>
    ''' A single grey tone over the whole face means any pixel outside the mark keeps that tone.
    ''' </summary>
    Private Shared Sub Cara(ByVal Archivo As String, ByVal Tono As Integer)
        Using Imagen As New Bitmap(900, 450), Lienzo As Graphics = Graphics.FromImage(Imagen)
            Lienzo.Clear(Color.FromArgb(Tono, Tono, Tono))
            Imagen.Save(Archivo, ImageFormat.Png)
        End Using
    End Sub

    <Fact>
    Public Sub BandaEImagenesKeepsBothFacesWatermarked()
        ' Two more documents whose code line can't be read: each keeps its own images.
        Dim Carpeta As String = Prepara("<12345678<:0001:", "", "")
        For i As Integer = 0 To 2
            Cara(Path.Combine(Carpeta, "feeder", "doc" & i & ".front.png"), 200)
            Cara(Path.Combine(Carpeta, "feeder", "doc" & i & ".rear.png"), 100)
        Next
        Ejecuta(
            Sub(Forma)
                Forma.rbBandaImagen.Checked = True
                Pulsa(Forma, "bProcesa_Click")
            End Sub,
            Sub(Forma) If Quedan(Carpeta) = 0 AndAlso Forma.bPara.Enabled Then Pulsa(Forma, "bPara_Click"))
        ' The folders and files as Digitaliza names them: on Linux one flat name holding backslashes.
        Dim Destino As String = Path.Combine(Carpeta, "img") & "\" & Date.Now.ToString("yyyyMMdd") & "\"
        For Each Par In {Tuple.Create("A", 200), Tuple.Create("R", 100)}
            ' For the front, 200 blended half with the mark's (0,0,128) gives about (100,100,164);
            ' for the rear it gives (50,50,114).
            Using Imagen As New Bitmap(Destino & "123456780001" & Par.Item1 & ".TIF")
                Assert.Equal(ImageFormat.Tiff, Imagen.RawFormat)
                ' Half the face, half the mark's (0, 0, 128), in the tiles at 0 and 401 across.
                Cerca(Par.Item2 \ 2, Par.Item2 \ 2, (Par.Item2 + 128) \ 2, Imagen.GetPixel(100, 100))
                Cerca(Par.Item2 \ 2, Par.Item2 \ 2, (Par.Item2 + 128) \ 2, Imagen.GetPixel(500, 300))
                ' The test expects x 392 to fall between the two tiles, so this pixel keeps the
                ' face's own tone.
                Cerca(Par.Item2, Par.Item2, Par.Item2, Imagen.GetPixel(392, 100))
            End Using
            Assert.False(File.Exists(Destino & "000000" & Par.Item1 & ".TIF"))
        Next
        ' Three documents with two faces each give six files; this non-recursive search finds them
        ' because their backslashed names lie flat in Carpeta.
        Assert.Equal(6, Directory.GetFiles(Carpeta, "*.TIF").Length)
    End Sub

    <Fact>
    Public Sub WatermarkerBlendsTheScaledMarkAtItsPositionLeavingTheTransparentColour()
        Using Lienzo As New Bitmap(80, 40), Marca As New Bitmap(20, 10)
            Using g As Graphics = Graphics.FromImage(Lienzo)
                g.Clear(Color.Red)
            End Using
            Using g As Graphics = Graphics.FromImage(Marca)
                g.Clear(Color.White)
                g.FillRectangle(Brushes.Blue, 0, 0, 10, 10)
            End Using
            ' Scaled 2 times, the 20 by 10 mark fills x 10 to 49 and y 5 to 24, with its blue half
            ' at x 10 to 29.
            Dim Marcador As New Watermarker(Lienzo) With {.Position = WatermarkPosition.Absolute, .PositionX = 10, .PositionY = 5,
                .Opacity = 0.5F, .TransparentColor = Color.White, .ScaleRatio = 2.0F}
            Marcador.DrawImage(Marca)
            ' Blue (0,0,255) at half opacity over red (255,0,0) gives about (127,0,128).
            Cerca(127, 0, 128, Lienzo.GetPixel(12, 7))
            ' Covered only when scaled 2 times.
            Cerca(127, 0, 128, Lienzo.GetPixel(25, 20))
            ' Left of and above the position; the mark's white half.
            Cerca(255, 0, 0, Lienzo.GetPixel(8, 15))
            Cerca(255, 0, 0, Lienzo.GetPixel(20, 3))
            Cerca(255, 0, 0, Lienzo.GetPixel(45, 15))
        End Using
    End Sub
End Class
