Public Class ArranqueTests

    <Fact>
    Public Sub StartShowsTheTrialEndAndExits()
        Dim Mensajes As List(Of String) = Ejecuta(
            Sub(Forma)
                Try
                    DigitalCheckControl.My.MyProject.Application.Run(New String() {})
                Catch ex As ObjectDisposedException
                    ' Mono's Form.SetVisibleCore reaches the handle of the minimized main form after
                    ' Load has closed it; .NET on Windows does not.
                End Try
            End Sub)
        ' Run has returned: the program has exited.
        Assert.Equal({"Periodo de prueba finalizado."}, Mensajes)
    End Sub

    <Fact>
    Public Sub MinimizeHidesToTheTrayAndDoubleClickBringsItBack()
        Ejecuta(
            Sub(Forma)
                ' Show raises Load, whose trial check ends the program: the test begins behind it.
                RemoveHandler Forma.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), Forma, "Demo_Load"), EventHandler)
                Forma.notifyIcon.Visible = False
                ' The form starts minimized, so showing it raises Resize.
                Forma.Show()
                Assert.False(Forma.Visible)
                Assert.True(Forma.notifyIcon.Visible)
                Pulsa(Forma, "notifyIcon_MouseDoubleClick")
                Assert.True(Forma.Visible)
                Assert.Equal(FormWindowState.Normal, Forma.WindowState)
                Assert.False(Forma.notifyIcon.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub VerStartupPathShowsIt()
        Dim Mensajes As List(Of String) = Ejecuta(Sub(Forma) Pulsa(Forma, "VerStartupPathToolStripMenuItem_Click"))
        Assert.Equal({Application.StartupPath}, Mensajes)
    End Sub
End Class
