' The scanner stand-in, SCANNER_FEEDER and My.Settings are shared by the whole process.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Ayuda

    ''' <summary>
    ''' Makes a form and runs Trabajo on it, both on a UI thread of their own, as the program's. Every
    ''' 50 ms while Trabajo pumps messages a timer closes each open message box, keeping its text, and
    ''' then calls EnCurso. Gives the texts.
    ''' </summary>
    Function Ejecuta(ByVal Trabajo As Action(Of DigitalCheckControl.DigitalCheckControl), Optional ByVal EnCurso As Action(Of DigitalCheckControl.DigitalCheckControl) = Nothing) As List(Of String)
        Dim Mensajes As New List(Of String)
        Dim Falla As Exception = Nothing
        Dim Hilo As New Threading.Thread(
            Sub()
                Using Forma As New DigitalCheckControl.DigitalCheckControl(), Reloj As New Timer With {.Interval = 50}
                    AddHandler Reloj.Tick,
                        Sub()
                            For Each Caja As Form In Application.OpenForms.OfType(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                Mensajes.Add(CStr(Caja.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Caja)))
                                Caja.Close()
                            Next
                            If EnCurso IsNot Nothing Then EnCurso(Forma)
                        End Sub
                    Reloj.Start()
                    Try
                        Trabajo(Forma)
                    Catch ex As Exception
                        Falla = ex
                    End Try
                End Using
            End Sub)
        Hilo.SetApartmentState(Threading.ApartmentState.STA)
        Hilo.Start()
        Assert.True(Hilo.Join(30000), "the work on the form did not end")
        If Falla IsNot Nothing Then Throw New Exception("the work on the form failed", Falla)
        Return Mensajes
    End Function

    ''' <summary>Calls a handler of the form, as its control's event does.</summary>
    Sub Pulsa(ByVal Forma As Form, ByVal Manejador As String)
        Forma.GetType().GetMethod(Manejador, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Forma, {Nothing, Nothing})
    End Sub

    ''' <summary>
    ''' Makes a folder holding the feeder, named in SCANNER_FEEDER, with a document NAME.txt for each
    ''' code line in name order, and points Image_Directory at its subfolder img. Gives the folder.
    ''' </summary>
    Function Prepara(ByVal ParamArray Lineas() As String) As String
        Dim Carpeta As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(Carpeta, "feeder"))
        For i As Integer = 0 To Lineas.Length - 1
            File.WriteAllText(Path.Combine(Carpeta, "feeder", "doc" & i & ".txt"), Lineas(i))
        Next
        Environment.SetEnvironmentVariable("SCANNER_FEEDER", Path.Combine(Carpeta, "feeder"))
        DigitalCheckControl.My.MySettings.Default("Image_Directory") = Path.Combine(Carpeta, "img")
        Return Carpeta
    End Function

    ''' <summary>The documents left in the feeder.</summary>
    Function Quedan(ByVal Carpeta As String) As Integer
        Return Directory.GetFiles(Path.Combine(Carpeta, "feeder"), "*.txt").Length
    End Function
End Module
