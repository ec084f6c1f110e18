Public Class EscanerTests

    ' After BUICExit the stand-in refuses to scan until the next BUICInit.
    Private Shared Function Liberado() As Boolean
        Return DCC.DCCScan(Chr(0), Chr(0), Chr(0), Chr(0), Space(250), 0, 0, Nothing) = -2
    End Function

    Private Shared Sub AssertReposo(ByVal Forma As DigitalCheckControl.DigitalCheckControl)
        Assert.True(Forma.bProcesa.Enabled AndAlso Forma.tsmiConnect.Enabled AndAlso Forma.SalirToolStripMenuItem.Enabled)
        Assert.False(Forma.bPara.Enabled OrElse Forma.tsmiDisconnect.Enabled)
    End Sub

    Private Shared Function ErrorMostrado(ByVal Codigo As Integer) As String
        Return "Error al procesar documento:" & Environment.NewLine & Environment.NewLine & DCC.TraduceError(Codigo)
    End Function

    <Fact>
    Public Sub LeerReadsEachCodeLineUntilDetener()
        Dim Carpeta As String = Prepara("<12345678<:0001:=;", "<87654321<:0002:")
        Dim Leidas As New List(Of String)
        Dim Mensajes = Ejecuta(
            Sub(Forma)
                AddHandler Forma.tbMICR.TextChanged, Sub() Leidas.Add(Forma.tbMICR.Text)
                Pulsa(Forma, "bProcesa_Click")
                Assert.True(Liberado())
                AssertReposo(Forma)
            End Sub,
            Sub(Forma) If Quedan(Carpeta) = 0 AndAlso Forma.bPara.Enabled Then Pulsa(Forma, "bPara_Click"))
        Assert.Empty(Mensajes)
        ' Only the digits of each code line reach tbMICR, so <12345678<:0001:=; gives
        ' 123456780001, and the box is emptied last, when the session stops.
        Assert.Equal({"123456780001", "876543210002", ""}, Leidas)
        Assert.Equal(0, Quedan(Carpeta))
    End Sub

    <Fact>
    Public Sub ConectarWithoutScannerShowsTheTranslatedError()
        Environment.SetEnvironmentVariable("SCANNER_FEEDER", Nothing)
        Dim Mensajes = Ejecuta(
            Sub(Forma)
                Pulsa(Forma, "tsmiConnect_Click")
                AssertReposo(Forma)
                Assert.False(Forma.bExpulsa.Enabled)
            End Sub)
        Assert.Equal({ErrorMostrado(-1)}, Mensajes)
    End Sub

    <Fact>
    Public Sub FailedDocumentEndsTheSessionAndExpulsarTakesItOut()
        ' Its faces are wanted but the feeder holds none.
        Dim Carpeta As String = Prepara("<12345678<")
        Dim Mensajes = Ejecuta(
            Sub(Forma)
                Forma.rbBandaImagen.Checked = True
                Pulsa(Forma, "bProcesa_Click")
                Assert.True(Forma.bExpulsa.Enabled AndAlso Forma.tsmiExpulse.Enabled AndAlso Forma.bProcesa.Enabled)
                Assert.Equal(1, Quedan(Carpeta))
                Pulsa(Forma, "tsmiExpulse_Click")
                Assert.Equal(0, Quedan(Carpeta))
            End Sub)
        Assert.Equal({ErrorMostrado(-3)}, Mensajes)
    End Sub

    <Fact>
    Public Sub DesconectarStopsTheSession()
        Prepara()
        Ejecuta(
            Sub(Forma)
                Pulsa(Forma, "tsmiConnect_Click")
                ' An empty feeder makes each scan give -212, so the session runs until EnCurso
                ' clicks disconnect.
                Assert.True(Liberado())
                AssertReposo(Forma)
            End Sub,
            Sub(Forma) If Forma.tsmiDisconnect.Enabled Then Pulsa(Forma, "tsmiDisconnect_Click"))
    End Sub

    <Fact>
    Public Sub SalirDuringASessionStopsItFirst()
        Prepara()
        Ejecuta(
            Sub(Forma)
                Pulsa(Forma, "bProcesa_Click")
                Assert.True(Liberado())
                Assert.False(Forma.bPara.Enabled)
            End Sub,
            Sub(Forma) If Forma.bPara.Enabled Then Pulsa(Forma, "SalirToolStripMenuItem_Click"))
    End Sub

    <Fact>
    Public Sub TraduceErrorNamesEachCode()
        Dim Textos = {-1, -2, -3, -212, -999}.Select(Function(c) DCC.TraduceError(c)).ToList()
        Assert.Equal(Textos.Count, Textos.Distinct().Count())
        Assert.DoesNotContain(Textos, Function(t) t.Contains("desconocido"))
        ' Any code outside the five falls to the default text, which carries the number.
        Assert.Contains("-77", DCC.TraduceError(-77))
    End Sub
End Class
