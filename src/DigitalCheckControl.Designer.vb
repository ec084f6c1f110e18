Partial Class DigitalCheckControl
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DigitalCheckControl))
            Me.Label2 = New System.Windows.Forms.Label()
            Me.lConectar = New System.Windows.Forms.Label()
            Me.lRes = New System.Windows.Forms.Label()
            Me.pProcesar = New System.Windows.Forms.Panel()
            Me.tbMICR = New System.Windows.Forms.TextBox()
            Me.Label3 = New System.Windows.Forms.Label()
            Me.pbRear = New System.Windows.Forms.PictureBox()
            Me.pbFront = New System.Windows.Forms.PictureBox()
            Me.tbInput = New System.Windows.Forms.TextBox()
            Me.txtLastError = New System.Windows.Forms.Label()
            Me.bExpulsa = New System.Windows.Forms.Button()
            Me.bPara = New System.Windows.Forms.Button()
            Me.bProcesa = New System.Windows.Forms.Button()
            Me.rbBandaImagen = New System.Windows.Forms.RadioButton()
            Me.rbBanda = New System.Windows.Forms.RadioButton()
            Me.Panel1 = New System.Windows.Forms.Panel()
            Me.Label1 = New System.Windows.Forms.Label()
            Me.notifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
            Me.cmsMenuMin = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
            Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
            Me.tsmiConnect = New System.Windows.Forms.ToolStripMenuItem()
            Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
            Me.tsmiExpulse = New System.Windows.Forms.ToolStripMenuItem()
            Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
            Me.tsmiDisconnect = New System.Windows.Forms.ToolStripMenuItem()
            Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.VerStartupPathToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.pProcesar.SuspendLayout()
            CType(Me.pbRear, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.pbFront, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.Panel1.SuspendLayout()
            Me.cmsMenuMin.SuspendLayout()
            Me.SuspendLayout()
            '
            'Label2
            '
            Me.Label2.AutoSize = True
            Me.Label2.Location = New System.Drawing.Point(561, 173)
            Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(0, 18)
            Me.Label2.TabIndex = 2
            '
            'lConectar
            '
            Me.lConectar.AutoSize = True
            Me.lConectar.Location = New System.Drawing.Point(735, 22)
            Me.lConectar.Name = "lConectar"
            Me.lConectar.Size = New System.Drawing.Size(0, 18)
            Me.lConectar.TabIndex = 4
            '
            'lRes
            '
            Me.lRes.AutoSize = True
            Me.lRes.Font = New System.Drawing.Font("Arial Unicode MS", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.lRes.Location = New System.Drawing.Point(735, 24)
            Me.lRes.Name = "lRes"
            Me.lRes.Size = New System.Drawing.Size(0, 20)
            Me.lRes.TabIndex = 5
            '
            'pProcesar
            '
            Me.pProcesar.BackColor = System.Drawing.Color.LightGray
            Me.pProcesar.Controls.Add(Me.tbMICR)
            Me.pProcesar.Controls.Add(Me.Label3)
            Me.pProcesar.Controls.Add(Me.pbRear)
            Me.pProcesar.Controls.Add(Me.pbFront)
            Me.pProcesar.Controls.Add(Me.tbInput)
            Me.pProcesar.Location = New System.Drawing.Point(11, 50)
            Me.pProcesar.Name = "pProcesar"
            Me.pProcesar.Size = New System.Drawing.Size(373, 381)
            Me.pProcesar.TabIndex = 6
            '
            'tbMICR
            '
            Me.tbMICR.Enabled = False
            Me.tbMICR.Font = New System.Drawing.Font("Arial Unicode MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.tbMICR.Location = New System.Drawing.Point(55, 12)
            Me.tbMICR.Name = "tbMICR"
            Me.tbMICR.Size = New System.Drawing.Size(312, 22)
            Me.tbMICR.TabIndex = 3
            '
            'Label3
            '
            Me.Label3.AutoSize = True
            Me.Label3.Location = New System.Drawing.Point(4, 15)
            Me.Label3.Name = "Label3"
            Me.Label3.Size = New System.Drawing.Size(44, 18)
            Me.Label3.TabIndex = 2
            Me.Label3.Text = "MICR:"
            '
            'pbRear
            '
            Me.pbRear.BackColor = System.Drawing.SystemColors.ControlDarkDark
            Me.pbRear.Location = New System.Drawing.Point(7, 210)
            Me.pbRear.Name = "pbRear"
            Me.pbRear.Size = New System.Drawing.Size(360, 164)
            Me.pbRear.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
            Me.pbRear.TabIndex = 1
            Me.pbRear.TabStop = False
            '
            'pbFront
            '
            Me.pbFront.BackColor = System.Drawing.SystemColors.ControlDarkDark
            Me.pbFront.Location = New System.Drawing.Point(7, 40)
            Me.pbFront.Name = "pbFront"
            Me.pbFront.Size = New System.Drawing.Size(360, 164)
            Me.pbFront.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
            Me.pbFront.TabIndex = 0
            Me.pbFront.TabStop = False
            '
            'tbInput
            '
            Me.tbInput.Location = New System.Drawing.Point(405, 8)
            Me.tbInput.Name = "tbInput"
            Me.tbInput.Size = New System.Drawing.Size(491, 25)
            Me.tbInput.TabIndex = 9
            Me.tbInput.Visible = False
            '
            'txtLastError
            '
            Me.txtLastError.AutoSize = True
            Me.txtLastError.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
            Me.txtLastError.Location = New System.Drawing.Point(12, 580)
            Me.txtLastError.Name = "txtLastError"
            Me.txtLastError.Size = New System.Drawing.Size(0, 18)
            Me.txtLastError.TabIndex = 7
            '
            'bExpulsa
            '
            Me.bExpulsa.Image = My.Resources.Resources.control_eject_blue
            Me.bExpulsa.Location = New System.Drawing.Point(661, 171)
            Me.bExpulsa.Name = "bExpulsa"
            Me.bExpulsa.Size = New System.Drawing.Size(89, 26)
            Me.bExpulsa.TabIndex = 12
            Me.bExpulsa.Text = "Expulzar"
            Me.bExpulsa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.bExpulsa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
            Me.bExpulsa.UseVisualStyleBackColor = True
            '
            'bPara
            '
            Me.bPara.Image = My.Resources.Resources.control_stop_blue
            Me.bPara.Location = New System.Drawing.Point(566, 171)
            Me.bPara.Name = "bPara"
            Me.bPara.Size = New System.Drawing.Size(89, 26)
            Me.bPara.TabIndex = 11
            Me.bPara.Text = "Detener"
            Me.bPara.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.bPara.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
            Me.bPara.UseVisualStyleBackColor = True
            '
            'bProcesa
            '
            Me.bProcesa.Image = My.Resources.Resources.control_play_blue
            Me.bProcesa.Location = New System.Drawing.Point(474, 171)
            Me.bProcesa.Name = "bProcesa"
            Me.bProcesa.Size = New System.Drawing.Size(89, 26)
            Me.bProcesa.TabIndex = 10
            Me.bProcesa.Text = "Leer"
            Me.bProcesa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
            Me.bProcesa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
            Me.bProcesa.UseVisualStyleBackColor = True
            '
            'rbBandaImagen
            '
            Me.rbBandaImagen.AutoSize = True
            Me.rbBandaImagen.Location = New System.Drawing.Point(4, 8)
            Me.rbBandaImagen.Name = "rbBandaImagen"
            Me.rbBandaImagen.Size = New System.Drawing.Size(134, 22)
            Me.rbBandaImagen.TabIndex = 2
            Me.rbBandaImagen.Text = "Banda e Imagenes"
            Me.rbBandaImagen.UseVisualStyleBackColor = True
            '
            'rbBanda
            '
            Me.rbBanda.AutoSize = True
            Me.rbBanda.Checked = True
            Me.rbBanda.Location = New System.Drawing.Point(143, 8)
            Me.rbBanda.Name = "rbBanda"
            Me.rbBanda.Size = New System.Drawing.Size(93, 22)
            Me.rbBanda.TabIndex = 3
            Me.rbBanda.TabStop = True
            Me.rbBanda.Text = "Solo Banda"
            Me.rbBanda.UseVisualStyleBackColor = True
            '
            'Panel1
            '
            Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            Me.Panel1.Controls.Add(Me.rbBanda)
            Me.Panel1.Controls.Add(Me.rbBandaImagen)
            Me.Panel1.Location = New System.Drawing.Point(11, 13)
            Me.Panel1.Name = "Panel1"
            Me.Panel1.Size = New System.Drawing.Size(234, 31)
            Me.Panel1.TabIndex = 14
            '
            'Label1
            '
            Me.Label1.AutoSize = True
            Me.Label1.Location = New System.Drawing.Point(17, 5)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New System.Drawing.Size(132, 18)
            Me.Label1.TabIndex = 15
            Me.Label1.Text = "Tipo de Digitalización"
            '
            'notifyIcon
            '
            Me.notifyIcon.ContextMenuStrip = Me.cmsMenuMin
            Me.notifyIcon.Icon = CType(resources.GetObject("notifyIcon.Icon"), System.Drawing.Icon)
            Me.notifyIcon.Text = "DigitalCheck Control"
            '
            'cmsMenuMin
            '
            Me.cmsMenuMin.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripSeparator3, Me.tsmiConnect, Me.ToolStripSeparator2, Me.tsmiExpulse, Me.ToolStripSeparator1, Me.tsmiDisconnect, Me.SalirToolStripMenuItem, Me.VerStartupPathToolStripMenuItem})
            Me.cmsMenuMin.Name = "cmsMenuMin"
            Me.cmsMenuMin.Size = New System.Drawing.Size(214, 154)
            '
            'ToolStripMenuItem1
            '
            Me.ToolStripMenuItem1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
            Me.ToolStripMenuItem1.Size = New System.Drawing.Size(213, 22)
            Me.ToolStripMenuItem1.Text = "Controlador DigitalCheck"
            '
            'ToolStripSeparator3
            '
            Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
            Me.ToolStripSeparator3.Size = New System.Drawing.Size(210, 6)
            '
            'tsmiConnect
            '
            Me.tsmiConnect.Name = "tsmiConnect"
            Me.tsmiConnect.Size = New System.Drawing.Size(213, 22)
            Me.tsmiConnect.Text = "Conectar"
            '
            'ToolStripSeparator2
            '
            Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
            Me.ToolStripSeparator2.Size = New System.Drawing.Size(210, 6)
            '
            'tsmiExpulse
            '
            Me.tsmiExpulse.Name = "tsmiExpulse"
            Me.tsmiExpulse.Size = New System.Drawing.Size(213, 22)
            Me.tsmiExpulse.Text = "Expulsar"
            '
            'ToolStripSeparator1
            '
            Me.ToolStripSeparator1.AutoSize = False
            Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
            Me.ToolStripSeparator1.Size = New System.Drawing.Size(210, 6)
            '
            'tsmiDisconnect
            '
            Me.tsmiDisconnect.Name = "tsmiDisconnect"
            Me.tsmiDisconnect.Size = New System.Drawing.Size(213, 22)
            Me.tsmiDisconnect.Text = "Desconectar"
            '
            'SalirToolStripMenuItem
            '
            Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
            Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
            Me.SalirToolStripMenuItem.Text = "Salir"
            '
            'VerStartupPathToolStripMenuItem
            '
            Me.VerStartupPathToolStripMenuItem.Name = "VerStartupPathToolStripMenuItem"
            Me.VerStartupPathToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
            Me.VerStartupPathToolStripMenuItem.Text = "Ver StartupPath"
            Me.VerStartupPathToolStripMenuItem.Visible = False
            '
            'DigitalCheckControl
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 18.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(394, 442)
            Me.ControlBox = False
            Me.Controls.Add(Me.Label1)
            Me.Controls.Add(Me.bExpulsa)
            Me.Controls.Add(Me.bPara)
            Me.Controls.Add(Me.bProcesa)
            Me.Controls.Add(Me.txtLastError)
            Me.Controls.Add(Me.pProcesar)
            Me.Controls.Add(Me.lRes)
            Me.Controls.Add(Me.lConectar)
            Me.Controls.Add(Me.Label2)
            Me.Controls.Add(Me.Panel1)
            Me.Font = New System.Drawing.Font("Arial Unicode MS", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
            Me.Margin = New System.Windows.Forms.Padding(4)
            Me.Name = "DigitalCheckControl"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.Text = "DigitalCheck Control"
            Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
            Me.pProcesar.ResumeLayout(False)
            Me.pProcesar.PerformLayout()
            CType(Me.pbRear, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.pbFront, System.ComponentModel.ISupportInitialize).EndInit()
            Me.Panel1.ResumeLayout(False)
            Me.Panel1.PerformLayout()
            Me.cmsMenuMin.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lConectar As System.Windows.Forms.Label
    Friend WithEvents lRes As System.Windows.Forms.Label
    Friend WithEvents pProcesar As System.Windows.Forms.Panel
    Friend WithEvents tbMICR As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbRear As System.Windows.Forms.PictureBox
    Friend WithEvents pbFront As System.Windows.Forms.PictureBox
    Friend WithEvents txtLastError As System.Windows.Forms.Label
    Friend WithEvents tbInput As System.Windows.Forms.TextBox
    Friend WithEvents bExpulsa As System.Windows.Forms.Button
    Friend WithEvents bPara As System.Windows.Forms.Button
    Friend WithEvents bProcesa As System.Windows.Forms.Button
    Friend WithEvents rbBandaImagen As System.Windows.Forms.RadioButton
    Friend WithEvents rbBanda As System.Windows.Forms.RadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents notifyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents cmsMenuMin As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiConnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiExpulse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiDisconnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SalirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerStartupPathToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
