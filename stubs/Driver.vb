' STAND-IN for the cheque scanner and its driver DLL, which can't be had here (a device).
' Its feeder is the folder named by the environment variable SCANNER_FEEDER. Each document in it is
' NAME.txt, holding the code line as the scanner reads it, with its faces NAME.front.png and
' NAME.rear.png (any format System.Drawing reads). Documents are taken in name order; a read or
' ejected document leaves the feeder, as into the scanner's pocket.
Public Module Driver

    Private Alimentador As String
    Private Iniciado As Boolean

    ' Settings are taken and kept by the real driver; the stand-in has none to apply.
    Public Function BUICSetParamString(ByVal Param As Integer, ByVal Valor As String) As Integer
        Return 0
    End Function

    Public Function BUICSetParam(ByVal Param As Integer, ByVal Valor As Integer) As Integer
        Return 0
    End Function

    ' -1: no scanner, that is SCANNER_FEEDER unset or naming no folder.
    Public Function BUICInit() As Integer
        Alimentador = Environment.GetEnvironmentVariable("SCANNER_FEEDER")
        Iniciado = Not String.IsNullOrEmpty(Alimentador) AndAlso Directory.Exists(Alimentador)
        Return If(Iniciado, 0, -1)
    End Function

    ' Reads the next document: its code line goes into the CodeLine buffer, and the front and rear
    ' faces are written as TIFF files to FrontFile and RearFile unless these are a single null
    ' character. -2: not initialized; -3: a wanted face can't be read, and the document stays at the
    ' head of the feeder; -212: the feeder is empty.
    Public Function BUICScan(ByVal FrontFile As String, ByVal RearFile As String, ByRef CodeLine As String) As Integer
        If Not Iniciado Then Return -2
        Dim Documento As String = Cabeza()
        If Documento Is Nothing Then
            Threading.Thread.Sleep(200)
            Return -212
        End If
        Try
            GuardaCara(Documento & ".front.png", FrontFile)
            GuardaCara(Documento & ".rear.png", RearFile)
        Catch ex As Exception
            Return -3
        End Try
        Mid(CodeLine, 1) = File.ReadAllText(Documento & ".txt").TrimEnd() & Chr(0)
        Retira(Documento)
        Return 0
    End Function

    Public Function BUICEjectDocument() As Integer
        Dim Documento As String = Cabeza()
        If Documento IsNot Nothing Then Retira(Documento)
        Return 0
    End Function

    Public Function BUICExit() As Integer
        Iniciado = False
        Return 0
    End Function

    ' The document at the head of the feeder, as its path without extension, or Nothing.
    Private Function Cabeza() As String
        Dim Siguiente As String = Directory.GetFiles(Alimentador, "*.txt").OrderBy(Function(f) f, StringComparer.Ordinal).FirstOrDefault()
        If Siguiente Is Nothing Then Return Nothing
        Return Siguiente.Substring(0, Siguiente.Length - 4)
    End Function

    Private Sub GuardaCara(ByVal Cara As String, ByVal Destino As String)
        If Destino = Chr(0) Then Return
        Using Imagen As New System.Drawing.Bitmap(Cara)
            Imagen.Save(Destino, System.Drawing.Imaging.ImageFormat.Tiff)
        End Using
    End Sub

    Private Sub Retira(ByVal Documento As String)
        For Each Parte As String In {".txt", ".front.png", ".rear.png"}
            File.Delete(Documento & Parte)
        Next
    End Sub
End Module
