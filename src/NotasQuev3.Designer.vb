<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NotasQuev3
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DGVNotas = New System.Windows.Forms.DataGridView
        Me.DGVLineas = New System.Windows.Forms.DataGridView
        Me.BtnImprime = New System.Windows.Forms.Button
        CType(Me.DGVNotas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVLineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGVNotas
        '
        Me.DGVNotas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVNotas.Location = New System.Drawing.Point(12, 12)
        Me.DGVNotas.Name = "DGVNotas"
        Me.DGVNotas.Size = New System.Drawing.Size(405, 415)
        Me.DGVNotas.TabIndex = 0
        '
        'DGVLineas
        '
        Me.DGVLineas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVLineas.Location = New System.Drawing.Point(423, 12)
        Me.DGVLineas.Name = "DGVLineas"
        Me.DGVLineas.Size = New System.Drawing.Size(405, 415)
        Me.DGVLineas.TabIndex = 1
        '
        'BtnImprime
        '
        Me.BtnImprime.Location = New System.Drawing.Point(723, 433)
        Me.BtnImprime.Name = "BtnImprime"
        Me.BtnImprime.Size = New System.Drawing.Size(105, 25)
        Me.BtnImprime.TabIndex = 2
        Me.BtnImprime.Text = "Imprimir Nota"
        Me.BtnImprime.UseVisualStyleBackColor = True
        '
        'NotasQuev3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(838, 468)
        Me.Controls.Add(Me.DGVNotas)
        Me.Controls.Add(Me.DGVLineas)
        Me.Controls.Add(Me.BtnImprime)
        Me.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "NotasQuev3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Notas"
        CType(Me.DGVNotas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVLineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DGVNotas As System.Windows.Forms.DataGridView
    Friend WithEvents DGVLineas As System.Windows.Forms.DataGridView
    Friend WithEvents BtnImprime As System.Windows.Forms.Button
End Class
