Partial Public Class FrmManQueV1

    'Solo los controles que usa el codigo; btnConn lo agrega AddBtn.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.CboOrder = New System.Windows.Forms.ComboBox
        Me.BtnOpenOrder = New System.Windows.Forms.Button
        Me.BtnFolios = New System.Windows.Forms.Button
        Me.btnCfg = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'CboOrder
        '
        Me.CboOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboOrder.Location = New System.Drawing.Point(12, 14)
        Me.CboOrder.Name = "CboOrder"
        Me.CboOrder.Size = New System.Drawing.Size(121, 21)
        Me.CboOrder.TabIndex = 0
        '
        'BtnOpenOrder
        '
        Me.BtnOpenOrder.Location = New System.Drawing.Point(145, 12)
        Me.BtnOpenOrder.Name = "BtnOpenOrder"
        Me.BtnOpenOrder.Size = New System.Drawing.Size(100, 25)
        Me.BtnOpenOrder.TabIndex = 1
        Me.BtnOpenOrder.Text = "Abrir Order"
        Me.BtnOpenOrder.UseVisualStyleBackColor = True
        '
        'BtnFolios
        '
        Me.BtnFolios.Location = New System.Drawing.Point(12, 50)
        Me.BtnFolios.Name = "BtnFolios"
        Me.BtnFolios.Size = New System.Drawing.Size(100, 25)
        Me.BtnFolios.TabIndex = 2
        Me.BtnFolios.Text = "Folios"
        Me.BtnFolios.UseVisualStyleBackColor = True
        '
        'btnCfg
        '
        Me.btnCfg.Location = New System.Drawing.Point(145, 50)
        Me.btnCfg.Name = "btnCfg"
        Me.btnCfg.Size = New System.Drawing.Size(100, 25)
        Me.btnCfg.TabIndex = 3
        Me.btnCfg.Text = "Impresora"
        Me.btnCfg.UseVisualStyleBackColor = True
        '
        'FrmManQueV1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 600)
        Me.Controls.Add(Me.CboOrder)
        Me.Controls.Add(Me.BtnOpenOrder)
        Me.Controls.Add(Me.BtnFolios)
        Me.Controls.Add(Me.btnCfg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmManQueV1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LanviTix"
        Me.ResumeLayout(False)

    End Sub

End Class
