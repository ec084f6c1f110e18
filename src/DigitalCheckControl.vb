' Runs a check-scanner form that sits in the notification area, starts the device a few seconds
' after loading, and then loops reading documents until it is stopped. Each pass of Digitaliza
' scans one document and cleans its code line. When image mode is chosen it also saves watermarked
' front and rear images in a dated folder. It then types the code line into the focused window,
' followed by Enter. The stop, disconnect and exit handlers run while that loop pumps messages
' through DoEvents, and they end it by setting the shared Finaliza flag to 1.
Imports System.Globalization


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class DigitalCheckControl
    Inherits System.Windows.Forms.Form

    Private Digitalizador As String
    ''' <summary>
    ''' Holds whether the last BUICInit call returned a non-negative code.
    ''' </summary>
    Private Inicializado As Boolean

    Private TiempoAgotado As Boolean
    ''' <summary>
    ''' Counter that names the image files. It starts at 0 on load and advances only after a
    ''' successful read, so 0, 1, 2 give 000000, 000001, 000002.
    ''' </summary>
    Private SiguienteImagen As Integer
    Private SiguienteIndice As Integer
    Private InicioDigita As Boolean = True
    ''' <summary>
    ''' Loop control for Digitaliza: 0 keeps scanning, and 1 ends the loop after the current pass.
    ''' </summary>
    Private Finaliza As Integer

    'Requerido por el Diseñador de Windows Forms

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub bAbrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub bCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs during Digitaliza's DoEvents calls. It sets Finaliza before shutting the device down,
    ''' so the loop exits after the pass in progress, and then puts the controls back in the idle
    ''' state.
    ''' </summary>
    Private Sub bPara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bPara.Click
        Finaliza = 1
        DCC.BUICExit()
        System.Windows.Forms.Application.DoEvents()

        tbInput.Text = ""
        tbMICR.Text = ""
        pProcesar.Visible = False
        bExpulsa.Enabled = False
        bProcesa.Enabled = True
        bPara.Enabled = False
        tsmiConnect.Enabled = True
        tsmiExpulse.Enabled = False
        tsmiDisconnect.Enabled = False
        SalirToolStripMenuItem.Enabled = True
        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub bExpulsa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bExpulsa.Click
        DCC.BUICEjectDocument()
    End Sub

    Private Sub bProcesa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bProcesa.Click
        tbInput.Text = ""
        Digitaliza()
    End Sub
    ''' <summary>
    ''' Initialises the device and, on success, loops reading documents until Finaliza becomes
    ''' non-zero. It returns only when that loop ends or initialisation fails, so its caller waits
    ''' until then.
    ''' </summary>
    Private Sub Digitaliza()
        Finaliza = 0
        Dim ReturnCode As Integer
        Dim MICRResult As String

        Me.Cursor = Cursors.WaitCursor

        ' Parameter 135 gets the INI path before BUICInit, so it is already in place when
        ' initialisation runs.
        Dim ParamName As Integer = 135
        Dim ParamValue As String = "C:\DigitalCheckControl\BUICSCAN.INI"
        DCC.BUICSetParamString(ParamName, ParamValue)

        Try
            ReturnCode = DCC.BUICInit()
        Catch ex As Exception
            ' Any exception from BUICInit becomes -999, which is negative and so takes the
            ' failed-initialisation path, where MuestraError reports it.
            ReturnCode = -999
        End Try
        Me.Cursor = Cursors.Default

        If ReturnCode < 0 Then
            Inicializado = False
            pProcesar.Visible = False
        Else
            Inicializado = True
            pProcesar.Visible = True
        End If

        If Inicializado Then

            bExpulsa.Enabled = True
            bProcesa.Enabled = False
            bPara.Enabled = True
            tsmiConnect.Enabled = False
            tsmiExpulse.Enabled = True
            tsmiDisconnect.Enabled = True
            SalirToolStripMenuItem.Enabled = False


            ' Both parameters are set to 0 once, after a successful initialisation and before the
            ' first scan.
            DCC.BUICSetParam(160, 0)

            DCC.BUICSetParam(7, 0)

            Dim nSerie As Long
            Dim nInicial As Long
            Dim DocSort As DCC.typDocStatus
            Dim fMICR As String
            Dim fBarra As String


            Do

                ' The base folder and a year-month-day subfolder are checked on every pass, so a
                ' run that crosses midnight starts writing into the next day's folder.
                Dim fDirectorio As String = My.Settings.Image_Directory
                If Not IO.Directory.Exists(fDirectorio) Then
                    IO.Directory.CreateDirectory(fDirectorio)
                End If
                fDirectorio = fDirectorio & "\" & Date.Now.ToString("yyyyMMdd")
                If Not IO.Directory.Exists(fDirectorio) Then
                    IO.Directory.CreateDirectory(fDirectorio)
                End If


                ' A 250-space buffer that DCCScan fills with the code line.
                MICRResult = Space(250)
                fMICR = fDirectorio & "\" & SiguienteImagen.ToString("000000") & "A.TIF"
                fBarra = fDirectorio & "\" & SiguienteImagen.ToString("000000") & "R.TIF"
                ' Removes files left by an earlier run with the same counter value, since the
                ' counter restarts at 0 each time the form loads.
                If IO.File.Exists(fMICR) Then IO.File.Delete(fMICR)
                If IO.File.Exists(fBarra) Then IO.File.Delete(fBarra)

                If rbBandaImagen.Checked Then

                    ReturnCode = DCC.DCCScan(fMICR, fBarra, Chr(0), Chr(0), MICRResult, nSerie, nInicial, DocSort)
                    pbFront.Visible = True
                    pbRear.Visible = True
                Else
                    ' Chr(0) is passed for all four paths, so no image files are named and the
                    ' previews are hidden.
                    ReturnCode = DCC.DCCScan(Chr(0), Chr(0), Chr(0), Chr(0), MICRResult, nSerie, nInicial, DocSort)

                    pbFront.Visible = False
                    pbRear.Visible = False
                End If

                If ReturnCode >= 0 Then

                    ' Strips the separator symbols and null characters, then trims; for example
                    ' ":0012;345<" becomes "0012345".
                    MICRResult = MICRResult.Replace(":", "").Replace("<", "").Replace(";", "").Replace("=", "").Replace(Chr(0), "").Trim

                    If rbBandaImagen.Checked Then
                        ' Each watermarked copy is saved under a name where the code line replaces
                        ' the counter, for example 000007A.TIF becomes <codeline>A.TIF. With no code
                        ' line read, the time goes before the counter: 153012_000007A.TIF.
                        Dim Nombre As String = If(MICRResult = "", Date.Now.ToString("HHmmss") & "_" & SiguienteImagen.ToString("000000"), MICRResult)
                        watermarkImage(fMICR, fMICR.Replace(SiguienteImagen.ToString("000000"), Nombre))
                        watermarkImage(fBarra, fBarra.Replace(SiguienteImagen.ToString("000000"), Nombre))
                    End If

                    tbMICR.Text = MICRResult
                    System.Windows.Forms.Application.DoEvents()
                    ' The code line goes to whichever window has focus, which is usually another
                    ' application, because this form normally sits hidden in the notification
                    ' area.
                    Call EmulaTeclado(MICRResult)
                    System.Windows.Forms.Application.DoEvents()
                    ' The unmarked scans are deleted after watermarking. This works because
                    ' watermarkImage disposes the image it loaded, which releases the file lock
                    ' that Image.FromFile holds.
                    If IO.File.Exists(fMICR) Then IO.File.Delete(fMICR)
                    If IO.File.Exists(fBarra) Then IO.File.Delete(fBarra)

                    SiguienteImagen = SiguienteImagen + 1

                ElseIf ReturnCode <> -212 Then
                    Finaliza = 1
                    MuestraError(ReturnCode)
                    bExpulsa.Enabled = True
                    bProcesa.Enabled = True
                    bPara.Enabled = False
                    tsmiConnect.Enabled = True
                    tsmiExpulse.Enabled = True
                    tsmiDisconnect.Enabled = False
                    SalirToolStripMenuItem.Enabled = True
                End If

                ' Pumping messages here is what lets the stop, disconnect and exit handlers run
                ' and set Finaliza between passes.
                System.Windows.Forms.Application.DoEvents()
            Loop While (Finaliza = 0)

        Else
            ' Initialisation failed, so the error is shown and the controls stay in the idle
            ' state.
            MuestraError(ReturnCode)

            bExpulsa.Enabled = False
            bProcesa.Enabled = True
            bPara.Enabled = False
            tsmiConnect.Enabled = True
            tsmiExpulse.Enabled = False
            tsmiDisconnect.Enabled = False
            SalirToolStripMenuItem.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Exits at once when the current time is past a fixed date. Otherwise it resets the counter,
    ''' hides to the notification area, waits three seconds while pumping messages, then starts
    ''' scanning. Because Digitaliza loops, Load does not finish until scanning stops or
    ''' initialisation fails.
    ''' </summary>
    Private Sub Demo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim startDate As Date = Date.ParseExact("30/11/2021", "dd/MM/yyyy", CultureInfo.InvariantCulture)
        Dim CurrentDate As Date = Date.Now

        If startDate < CurrentDate Then
            MessageBox.Show("Periodo de prueba finalizado.", "DigitalCheck Control")
            Application.Exit()
            Exit Sub
        End If

        SiguienteImagen = 0
        bExpulsa.Enabled = False
        bProcesa.Enabled = True
        bPara.Enabled = False

        Me.Hide()
        Me.notifyIcon.Visible = True

        Dim start As DateTime
        Dim stp As DateTime
        Dim timeSpan As Double = 0

        start = DateTime.Now
        ' Busy wait that keeps the interface responsive through DoEvents; it leaves on the first
        ' check at or beyond three seconds.
        Do While True
            stp = DateTime.Now
            timeSpan = (stp - start).TotalSeconds
            Application.DoEvents()
            If timeSpan >= 3 Then
                tbInput.Text = ""
                Call Digitaliza()
                Exit Do
            End If

        Loop

    End Sub

    Private Sub MuestraError(ByVal DccError As Integer)
        ' -212 is reported as the end of the feed rather than as a failure.
        If DccError <> -212 Then
            ' DCC.TraduceError supplies the message text for the code.
            MessageBox.Show("Error al procesar documento:" & Environment.NewLine & Environment.NewLine & DCC.TraduceError(DccError))
        Else
            MessageBox.Show("Lectura Finalizada:" & Environment.NewLine & Environment.NewLine & "No existen más documentos en el alimentador")
        End If

    End Sub

    ''' <summary>
    ''' Types the code line into whatever window has focus, one character at a time, and then
    ''' presses Enter.
    ''' </summary>
    Private Sub EmulaTeclado(ByVal MICR As String)
        Dim nCont As Integer

        Dim miCaracter() As Char

        ' A code line that is empty after trimming sends only Enter.
        miCaracter = MICR.Trim.ToCharArray

        For nCont = 0 To miCaracter.Length - 1
            If miCaracter(nCont) <> vbNullChar Then
                ' SendWait waits for each character to be processed before the next one is sent;
                ' the final Enter uses Send, which does not wait.
                System.Windows.Forms.SendKeys.SendWait(miCaracter(nCont).ToString)
                System.Windows.Forms.Application.DoEvents()
            End If
        Next
        System.Windows.Forms.SendKeys.Send("{ENTER}")
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub rbBanda_CheckedChanged(sender As Object, e As EventArgs)

    End Sub


    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Minimising hides the window and leaves only the notification icon.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Hide()
            Me.notifyIcon.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking the icon restores the window and hides the icon again.
    ''' </summary>
    Private Sub notifyIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles notifyIcon.MouseDoubleClick
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.notifyIcon.Visible = False
    End Sub

    Private Sub tsmiConnect_Click(sender As Object, e As EventArgs) Handles tsmiConnect.Click
        tbInput.Text = ""
        Call Digitaliza()
    End Sub

    Private Sub tsmiExpulse_Click(sender As Object, e As EventArgs) Handles tsmiExpulse.Click
        DCC.BUICEjectDocument()
    End Sub

    ''' <summary>
    ''' Does the same as the Stop button: ends the scan loop, shuts the device down and restores the
    ''' idle controls.
    ''' </summary>
    Private Sub tsmiDisconnect_Click(sender As Object, e As EventArgs) Handles tsmiDisconnect.Click
        Finaliza = 1
        DCC.BUICExit()
        System.Windows.Forms.Application.DoEvents()

        tbInput.Text = ""
        tbMICR.Text = ""
        pProcesar.Visible = False
        bExpulsa.Enabled = False
        bProcesa.Enabled = True
        bPara.Enabled = False
        tsmiConnect.Enabled = True
        tsmiExpulse.Enabled = False
        tsmiDisconnect.Enabled = False
        SalirToolStripMenuItem.Enabled = True
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        ' An enabled Process button marks the idle state, so the application exits at once.
        ' Otherwise the device is shut down first, the same way as Stop.
        If bProcesa.Enabled Then
            System.Windows.Forms.Application.Exit()
        Else

            Finaliza = 1
            DCC.BUICExit()
            System.Windows.Forms.Application.DoEvents()

            tbInput.Text = ""
            tbMICR.Text = ""
            pProcesar.Visible = False
            bExpulsa.Enabled = False
            bProcesa.Enabled = True
            bPara.Enabled = False
            tsmiConnect.Enabled = True
            tsmiExpulse.Enabled = False
            tsmiDisconnect.Enabled = False
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.Exit()
        End If
    End Sub

    Private Sub VerStartupPathToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerStartupPathToolStripMenuItem.Click
        MessageBox.Show(Application.StartupPath)
    End Sub

    ''' <summary>
    ''' Loads the scan, draws the watermark resource over it in a grid, and saves the result under
    ''' ResultPath. The source file stays locked until the Using block ends.
    ''' </summary>
    Private Sub watermarkImage(ByVal ImagePath As String, ByVal ResultPath As String)
        Using Imagen As System.Drawing.Image = System.Drawing.Image.FromFile(ImagePath)
            Dim MarcaAgua As System.Drawing.Image = getWatermarkImage()
            Dim Marcador As New Watermarker(Imagen)
            ' The manual x += 400 and y += 200 add to each loop's own step of 1, so marks land
            ' every 401 pixels across and 201 down. For example, on a 1000 by 500 image they fall
            ' at x = 0, 401, 802 and y = 0, 201, 402.
            For y As Integer = 0 To Imagen.Height - 1
                For x As Integer = 0 To Imagen.Width - 1
                    ' The same settings are applied before every draw; only the position changes.
                    Marcador.Position = WatermarkPosition.Absolute
                    Marcador.PositionX = x
                    Marcador.PositionY = y
                    Marcador.Margin = New System.Windows.Forms.Padding(20)
                    Marcador.Opacity = 0.5F
                    Marcador.TransparentColor = System.Drawing.Color.White
                    Marcador.ScaleRatio = 3.0F
                    Marcador.DrawImage(MarcaAgua)
                    x += 400
                Next
                y += 200
            Next
            ' The marked image is saved under the new name, so the original path is left unmarked
            ' until Digitaliza deletes it.
            Marcador.Image.Save(ResultPath)
        End Using
    End Sub

    Private Function getWatermarkImage() As System.Drawing.Image
        Return My.Resources.watermark
    End Function
End Class
