<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmImpNtas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmImpNtas))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.BtnPrueba = New System.Windows.Forms.Button()
        Me.LblTcpPort = New System.Windows.Forms.Label()
        Me.lblData = New System.Windows.Forms.Label()
        Me.cboData = New System.Windows.Forms.ComboBox()
        Me.lblStop = New System.Windows.Forms.Label()
        Me.txbTCPPort = New System.Windows.Forms.TextBox()
        Me.cboStop = New System.Windows.Forms.ComboBox()
        Me.txbIP = New System.Windows.Forms.TextBox()
        Me.lblPar = New System.Windows.Forms.Label()
        Me.lblBaud = New System.Windows.Forms.Label()
        Me.cboParity = New System.Windows.Forms.ComboBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.cboBaud = New System.Windows.Forms.ComboBox()
        Me.cboPort = New System.Windows.Forms.ComboBox()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.CboType = New System.Windows.Forms.ComboBox()
        Me.groupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Tipo:"
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.BtnPrueba)
        Me.groupBox2.Controls.Add(Me.LblTcpPort)
        Me.groupBox2.Controls.Add(Me.lblData)
        Me.groupBox2.Controls.Add(Me.cboData)
        Me.groupBox2.Controls.Add(Me.lblStop)
        Me.groupBox2.Controls.Add(Me.txbTCPPort)
        Me.groupBox2.Controls.Add(Me.cboStop)
        Me.groupBox2.Controls.Add(Me.txbIP)
        Me.groupBox2.Controls.Add(Me.lblPar)
        Me.groupBox2.Controls.Add(Me.lblBaud)
        Me.groupBox2.Controls.Add(Me.cboParity)
        Me.groupBox2.Controls.Add(Me.lblPort)
        Me.groupBox2.Controls.Add(Me.cboBaud)
        Me.groupBox2.Controls.Add(Me.cboPort)
        Me.groupBox2.Location = New System.Drawing.Point(24, 47)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(234, 154)
        Me.groupBox2.TabIndex = 48
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "Opciones"
        '
        'BtnPrueba
        '
        Me.BtnPrueba.Location = New System.Drawing.Point(203, 13)
        Me.BtnPrueba.Name = "BtnPrueba"
        Me.BtnPrueba.Size = New System.Drawing.Size(25, 23)
        Me.BtnPrueba.TabIndex = 41
        Me.BtnPrueba.Text = "Button2"
        Me.BtnPrueba.UseVisualStyleBackColor = True
        '
        'LblTcpPort
        '
        Me.LblTcpPort.AutoSize = True
        Me.LblTcpPort.Location = New System.Drawing.Point(112, 18)
        Me.LblTcpPort.Name = "LblTcpPort"
        Me.LblTcpPort.Size = New System.Drawing.Size(43, 13)
        Me.LblTcpPort.TabIndex = 40
        Me.LblTcpPort.Text = "Puerto"
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.Location = New System.Drawing.Point(12, 104)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(55, 13)
        Me.lblData.TabIndex = 19
        Me.lblData.Text = "Data Bit"
        '
        'cboData
        '
        Me.cboData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboData.FormattingEnabled = True
        Me.cboData.Items.AddRange(New Object() {"5", "6", "7", "8"})
        Me.cboData.Location = New System.Drawing.Point(15, 120)
        Me.cboData.Name = "cboData"
        Me.cboData.Size = New System.Drawing.Size(55, 21)
        Me.cboData.TabIndex = 14
        Me.cboData.TabStop = False
        '
        'lblStop
        '
        Me.lblStop.AutoSize = True
        Me.lblStop.Location = New System.Drawing.Point(154, 104)
        Me.lblStop.Name = "lblStop"
        Me.lblStop.Size = New System.Drawing.Size(55, 13)
        Me.lblStop.TabIndex = 18
        Me.lblStop.Text = "Stop Bit"
        '
        'txbTCPPort
        '
        Me.txbTCPPort.Location = New System.Drawing.Point(115, 34)
        Me.txbTCPPort.Name = "txbTCPPort"
        Me.txbTCPPort.Size = New System.Drawing.Size(35, 20)
        Me.txbTCPPort.TabIndex = 39
        Me.txbTCPPort.Text = "9100"
        Me.txbTCPPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboStop
        '
        Me.cboStop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStop.FormattingEnabled = True
        Me.cboStop.Location = New System.Drawing.Point(157, 120)
        Me.cboStop.Name = "cboStop"
        Me.cboStop.Size = New System.Drawing.Size(55, 21)
        Me.cboStop.TabIndex = 13
        Me.cboStop.TabStop = False
        '
        'txbIP
        '
        Me.txbIP.Location = New System.Drawing.Point(10, 34)
        Me.txbIP.Name = "txbIP"
        Me.txbIP.Size = New System.Drawing.Size(99, 20)
        Me.txbIP.TabIndex = 38
        Me.txbIP.Text = "192.168.000.245"
        '
        'lblPar
        '
        Me.lblPar.AutoSize = True
        Me.lblPar.Location = New System.Drawing.Point(83, 104)
        Me.lblPar.Name = "lblPar"
        Me.lblPar.Size = New System.Drawing.Size(43, 13)
        Me.lblPar.TabIndex = 17
        Me.lblPar.Text = "Parity"
        '
        'lblBaud
        '
        Me.lblBaud.AutoSize = True
        Me.lblBaud.Location = New System.Drawing.Point(7, 59)
        Me.lblBaud.Name = "lblBaud"
        Me.lblBaud.Size = New System.Drawing.Size(61, 13)
        Me.lblBaud.TabIndex = 16
        Me.lblBaud.Text = "Baud Rate"
        '
        'cboParity
        '
        Me.cboParity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParity.FormattingEnabled = True
        Me.cboParity.Location = New System.Drawing.Point(86, 120)
        Me.cboParity.Name = "cboParity"
        Me.cboParity.Size = New System.Drawing.Size(55, 21)
        Me.cboParity.TabIndex = 12
        Me.cboParity.TabStop = False
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(7, 18)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(67, 13)
        Me.lblPort.TabIndex = 15
        Me.lblPort.Text = "Puerto COM"
        '
        'cboBaud
        '
        Me.cboBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBaud.FormattingEnabled = True
        Me.cboBaud.Items.AddRange(New Object() {"300", "600", "1200", "2400", "4800", "9600", "14400", "28800", "38400", "115200"})
        Me.cboBaud.Location = New System.Drawing.Point(10, 75)
        Me.cboBaud.Name = "cboBaud"
        Me.cboBaud.Size = New System.Drawing.Size(60, 21)
        Me.cboBaud.TabIndex = 11
        Me.cboBaud.TabStop = False
        '
        'cboPort
        '
        Me.cboPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPort.FormattingEnabled = True
        Me.cboPort.Location = New System.Drawing.Point(10, 34)
        Me.cboPort.Name = "cboPort"
        Me.cboPort.Size = New System.Drawing.Size(60, 21)
        Me.cboPort.Sorted = True
        Me.cboPort.TabIndex = 10
        Me.cboPort.TabStop = False
        '
        'BtnGuardar
        '
        Me.BtnGuardar.Location = New System.Drawing.Point(183, 207)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(75, 23)
        Me.BtnGuardar.TabIndex = 47
        Me.BtnGuardar.Text = "Save"
        Me.BtnGuardar.UseVisualStyleBackColor = True
        '
        'CboType
        '
        Me.CboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboType.FormattingEnabled = True
        Me.CboType.Items.AddRange(New Object() {"COM", "LPT1", "LAN"})
        Me.CboType.Location = New System.Drawing.Point(74, 20)
        Me.CboType.Name = "CboType"
        Me.CboType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CboType.Size = New System.Drawing.Size(59, 21)
        Me.CboType.TabIndex = 46
        '
        'FrmImpNtas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(815, 367)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.BtnGuardar)
        Me.Controls.Add(Me.CboType)
        Me.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmImpNtas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuracion Nota"
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnPrueba As System.Windows.Forms.Button
    Private WithEvents LblTcpPort As System.Windows.Forms.Label
    Private WithEvents lblData As System.Windows.Forms.Label
    Private WithEvents cboData As System.Windows.Forms.ComboBox
    Private WithEvents lblStop As System.Windows.Forms.Label
    Friend WithEvents txbTCPPort As System.Windows.Forms.TextBox
    Private WithEvents cboStop As System.Windows.Forms.ComboBox
    Friend WithEvents txbIP As System.Windows.Forms.TextBox
    Private WithEvents lblPar As System.Windows.Forms.Label
    Private WithEvents lblBaud As System.Windows.Forms.Label
    Private WithEvents cboParity As System.Windows.Forms.ComboBox
    Private WithEvents lblPort As System.Windows.Forms.Label
    Private WithEvents cboBaud As System.Windows.Forms.ComboBox
    Private WithEvents cboPort As System.Windows.Forms.ComboBox
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents CboType As System.Windows.Forms.ComboBox
End Class
