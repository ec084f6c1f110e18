' The program's side of the scanner: each call hands on to the scanner's driver (here the stand-in
' in stubs/), and TraduceError gives the text that MuestraError shows for a driver code.
Module DCC

    ' The document status that DCCScan takes; the stand-in scanner reports none.
    Public Structure typDocStatus
        Public Estado As Integer
    End Structure

    Public Function BUICSetParamString(ByVal Param As Integer, ByVal Valor As String) As Integer
        Return ScannerStub.Driver.BUICSetParamString(Param, Valor)
    End Function

    Public Function BUICSetParam(ByVal Param As Integer, ByVal Valor As Integer) As Integer
        Return ScannerStub.Driver.BUICSetParam(Param, Valor)
    End Function

    Public Function BUICInit() As Integer
        Return ScannerStub.Driver.BUICInit()
    End Function

    Public Function DCCScan(ByVal FrontFile As String, ByVal RearFile As String, ByVal FrontImage As String, ByVal RearImage As String, ByRef CodeLine As String, ByRef nSerie As Long, ByRef nInicial As Long, ByRef DocStatus As typDocStatus) As Integer
        Return ScannerStub.Driver.BUICScan(FrontFile, RearFile, CodeLine)
    End Function

    Public Function BUICEjectDocument() As Integer
        Return ScannerStub.Driver.BUICEjectDocument()
    End Function

    Public Function BUICExit() As Integer
        Return ScannerStub.Driver.BUICExit()
    End Function

    Public Function TraduceError(ByVal DccError As Integer) As String
        Select Case DccError
            Case -1
                Return "No se encontró el escáner."
            Case -2
                Return "El escáner no está inicializado."
            Case -3
                Return "No se pudo leer la imagen del documento."
            Case -212
                Return "No existen más documentos en el alimentador."
            Case -999
                Return "Error al inicializar el escáner."
            Case Else
                Return "Error desconocido del escáner (código " & DccError & ")."
        End Select
    End Function
End Module
