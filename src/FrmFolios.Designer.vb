<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFolios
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmFolios))
        Me.lbl9 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LblIva = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LblSubTotal = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.LblTotal = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.LblTrans = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.TxbCuenta = New System.Windows.Forms.TextBox
        Me.TxbHora = New System.Windows.Forms.TextBox
        Me.DGVFolios = New System.Windows.Forms.DataGridView
        Me.LblNMesero = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.LblMesero = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.LblFolio = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.LblTranfA = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.LblSocio = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.LblNCajero = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.BtnLeeFolios = New System.Windows.Forms.Button
        Me.BtnLeeBD = New System.Windows.Forms.Button
        Me.LblSta = New System.Windows.Forms.Label
        Me.LblFact = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxbPagos = New System.Windows.Forms.TextBox
        Me.BtnOrder = New System.Windows.Forms.Button
        Me.DGVTrans = New System.Windows.Forms.DataGridView
        Me.BtnGrabaOrder = New System.Windows.Forms.Button
        Me.BGWGrabar = New System.ComponentModel.BackgroundWorker
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.LblPointer = New System.Windows.Forms.Label
        Me.LblCount = New System.Windows.Forms.Label
        Me.LblCambio = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.CboFiltro = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.LblPagado = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.LblPropinas = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.LblDate = New System.Windows.Forms.Label
        CType(Me.DGVFolios, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGVTrans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl9
        '
        Me.lbl9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lbl9.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl9.Location = New System.Drawing.Point(463, 104)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(65, 17)
        Me.lbl9.TabIndex = 59
        Me.lbl9.Text = "Cuenta"
        Me.lbl9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label2.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(463, 134)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 17)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "Hora"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblIva
        '
        Me.LblIva.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblIva.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblIva.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblIva.Location = New System.Drawing.Point(531, 192)
        Me.LblIva.Name = "LblIva"
        Me.LblIva.Size = New System.Drawing.Size(93, 17)
        Me.LblIva.TabIndex = 66
        Me.LblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label4.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(463, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 17)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "Iva"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblSubTotal
        '
        Me.LblSubTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblSubTotal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblSubTotal.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSubTotal.Location = New System.Drawing.Point(531, 171)
        Me.LblSubTotal.Name = "LblSubTotal"
        Me.LblSubTotal.Size = New System.Drawing.Size(93, 17)
        Me.LblSubTotal.TabIndex = 64
        Me.LblSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label6.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(463, 171)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 17)
        Me.Label6.TabIndex = 63
        Me.Label6.Text = "SubTotal"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTotal
        '
        Me.LblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblTotal.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblTotal.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotal.Location = New System.Drawing.Point(531, 213)
        Me.LblTotal.Name = "LblTotal"
        Me.LblTotal.Size = New System.Drawing.Size(93, 17)
        Me.LblTotal.TabIndex = 68
        Me.LblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label8.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(463, 213)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 17)
        Me.Label8.TabIndex = 67
        Me.Label8.Text = "Total"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTrans
        '
        Me.LblTrans.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblTrans.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblTrans.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTrans.Location = New System.Drawing.Point(586, 303)
        Me.LblTrans.Name = "LblTrans"
        Me.LblTrans.Size = New System.Drawing.Size(38, 17)
        Me.LblTrans.TabIndex = 70
        Me.LblTrans.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label10.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(463, 303)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(117, 17)
        Me.Label10.TabIndex = 69
        Me.Label10.Text = "Transacciones"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label12.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(463, 329)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 17)
        Me.Label12.TabIndex = 71
        Me.Label12.Text = "Pagos"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxbCuenta
        '
        Me.TxbCuenta.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxbCuenta.Location = New System.Drawing.Point(534, 102)
        Me.TxbCuenta.Name = "TxbCuenta"
        Me.TxbCuenta.ReadOnly = True
        Me.TxbCuenta.Size = New System.Drawing.Size(50, 23)
        Me.TxbCuenta.TabIndex = 73
        '
        'TxbHora
        '
        Me.TxbHora.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxbHora.Location = New System.Drawing.Point(534, 132)
        Me.TxbHora.Name = "TxbHora"
        Me.TxbHora.ReadOnly = True
        Me.TxbHora.Size = New System.Drawing.Size(35, 23)
        Me.TxbHora.TabIndex = 74
        '
        'DGVFolios
        '
        Me.DGVFolios.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVFolios.Location = New System.Drawing.Point(12, 12)
        Me.DGVFolios.Name = "DGVFolios"
        Me.DGVFolios.Size = New System.Drawing.Size(405, 415)
        Me.DGVFolios.TabIndex = 75
        '
        'LblNMesero
        '
        Me.LblNMesero.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblNMesero.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblNMesero.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNMesero.Location = New System.Drawing.Point(707, 213)
        Me.LblNMesero.Name = "LblNMesero"
        Me.LblNMesero.Size = New System.Drawing.Size(38, 17)
        Me.LblNMesero.TabIndex = 81
        Me.LblNMesero.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label13.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(639, 213)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 17)
        Me.Label13.TabIndex = 80
        Me.Label13.Text = "# Mesero"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblMesero
        '
        Me.LblMesero.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblMesero.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblMesero.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblMesero.Location = New System.Drawing.Point(707, 193)
        Me.LblMesero.Name = "LblMesero"
        Me.LblMesero.Size = New System.Drawing.Size(96, 17)
        Me.LblMesero.TabIndex = 79
        Me.LblMesero.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label15.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(639, 193)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 17)
        Me.Label15.TabIndex = 78
        Me.Label15.Text = "Mesero"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblFolio
        '
        Me.LblFolio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblFolio.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblFolio.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFolio.Location = New System.Drawing.Point(707, 172)
        Me.LblFolio.Name = "LblFolio"
        Me.LblFolio.Size = New System.Drawing.Size(53, 17)
        Me.LblFolio.TabIndex = 77
        Me.LblFolio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label17.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(639, 172)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, 17)
        Me.Label17.TabIndex = 76
        Me.Label17.Text = "Folio"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblTranfA
        '
        Me.LblTranfA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblTranfA.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblTranfA.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTranfA.Location = New System.Drawing.Point(707, 274)
        Me.LblTranfA.Name = "LblTranfA"
        Me.LblTranfA.Size = New System.Drawing.Size(53, 17)
        Me.LblTranfA.TabIndex = 87
        Me.LblTranfA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label19.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(639, 274)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 17)
        Me.Label19.TabIndex = 86
        Me.Label19.Text = "Transf A"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblSocio
        '
        Me.LblSocio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblSocio.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblSocio.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblSocio.Location = New System.Drawing.Point(707, 254)
        Me.LblSocio.Name = "LblSocio"
        Me.LblSocio.Size = New System.Drawing.Size(96, 17)
        Me.LblSocio.TabIndex = 85
        Me.LblSocio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label21.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(639, 254)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 17)
        Me.Label21.TabIndex = 84
        Me.Label21.Text = "Socio"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblNCajero
        '
        Me.LblNCajero.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblNCajero.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblNCajero.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNCajero.Location = New System.Drawing.Point(707, 233)
        Me.LblNCajero.Name = "LblNCajero"
        Me.LblNCajero.Size = New System.Drawing.Size(38, 17)
        Me.LblNCajero.TabIndex = 83
        Me.LblNCajero.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label23.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(639, 233)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(65, 17)
        Me.Label23.TabIndex = 82
        Me.Label23.Text = "# Cajero"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnLeeFolios
        '
        Me.BtnLeeFolios.Location = New System.Drawing.Point(463, 12)
        Me.BtnLeeFolios.Name = "BtnLeeFolios"
        Me.BtnLeeFolios.Size = New System.Drawing.Size(87, 57)
        Me.BtnLeeFolios.TabIndex = 88
        Me.BtnLeeFolios.Text = "Lee Folios.txt"
        Me.BtnLeeFolios.UseVisualStyleBackColor = True
        '
        'BtnLeeBD
        '
        Me.BtnLeeBD.Location = New System.Drawing.Point(569, 12)
        Me.BtnLeeBD.Name = "BtnLeeBD"
        Me.BtnLeeBD.Size = New System.Drawing.Size(87, 57)
        Me.BtnLeeBD.TabIndex = 89
        Me.BtnLeeBD.Text = "Lee BDRfc"
        Me.BtnLeeBD.UseVisualStyleBackColor = True
        '
        'LblSta
        '
        Me.LblSta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblSta.Location = New System.Drawing.Point(479, 414)
        Me.LblSta.Name = "LblSta"
        Me.LblSta.Size = New System.Drawing.Size(324, 21)
        Me.LblSta.TabIndex = 90
        Me.LblSta.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblFact
        '
        Me.LblFact.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblFact.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFact.Location = New System.Drawing.Point(639, 104)
        Me.LblFact.Name = "LblFact"
        Me.LblFact.Size = New System.Drawing.Size(164, 21)
        Me.LblFact.TabIndex = 91
        Me.LblFact.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(460, 445)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(336, 15)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "<F> FACTURADO  <N> NO FACTURADO  <V> VER CUENTA"
        '
        'TxbPagos
        '
        Me.TxbPagos.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxbPagos.Location = New System.Drawing.Point(519, 329)
        Me.TxbPagos.Multiline = True
        Me.TxbPagos.Name = "TxbPagos"
        Me.TxbPagos.ReadOnly = True
        Me.TxbPagos.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxbPagos.Size = New System.Drawing.Size(241, 75)
        Me.TxbPagos.TabIndex = 93
        '
        'BtnOrder
        '
        Me.BtnOrder.Location = New System.Drawing.Point(778, 12)
        Me.BtnOrder.Name = "BtnOrder"
        Me.BtnOrder.Size = New System.Drawing.Size(25, 32)
        Me.BtnOrder.TabIndex = 94
        Me.BtnOrder.UseVisualStyleBackColor = True
        Me.BtnOrder.Visible = False
        '
        'DGVTrans
        '
        Me.DGVTrans.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVTrans.Location = New System.Drawing.Point(423, 124)
        Me.DGVTrans.Name = "DGVTrans"
        Me.DGVTrans.Size = New System.Drawing.Size(405, 323)
        Me.DGVTrans.TabIndex = 96
        '
        'BtnGrabaOrder
        '
        Me.BtnGrabaOrder.Location = New System.Drawing.Point(673, 12)
        Me.BtnGrabaOrder.Name = "BtnGrabaOrder"
        Me.BtnGrabaOrder.Size = New System.Drawing.Size(87, 57)
        Me.BtnGrabaOrder.TabIndex = 97
        Me.BtnGrabaOrder.Text = "Graba Folios Marcados en Order"
        Me.BtnGrabaOrder.UseVisualStyleBackColor = True
        '
        'BGWGrabar
        '
        Me.BGWGrabar.WorkerReportsProgress = True
        Me.BGWGrabar.WorkerSupportsCancellation = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(463, 465)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(340, 14)
        Me.ProgressBar1.TabIndex = 98
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label3.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(639, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 17)
        Me.Label3.TabIndex = 99
        Me.Label3.Text = "Apuntador"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblPointer
        '
        Me.LblPointer.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblPointer.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblPointer.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPointer.Location = New System.Drawing.Point(707, 151)
        Me.LblPointer.Name = "LblPointer"
        Me.LblPointer.Size = New System.Drawing.Size(53, 17)
        Me.LblPointer.TabIndex = 100
        Me.LblPointer.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LblCount
        '
        Me.LblCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblCount.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblCount.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCount.Location = New System.Drawing.Point(280, 430)
        Me.LblCount.Name = "LblCount"
        Me.LblCount.Size = New System.Drawing.Size(117, 17)
        Me.LblCount.TabIndex = 101
        Me.LblCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCambio
        '
        Me.LblCambio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblCambio.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblCambio.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCambio.Location = New System.Drawing.Point(531, 255)
        Me.LblCambio.Name = "LblCambio"
        Me.LblCambio.Size = New System.Drawing.Size(93, 17)
        Me.LblCambio.TabIndex = 105
        Me.LblCambio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label11.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(463, 255)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 17)
        Me.Label11.TabIndex = 104
        Me.Label11.Text = "Cambio"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CboFiltro
        '
        Me.CboFiltro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboFiltro.FormattingEnabled = True
        Me.CboFiltro.Items.AddRange(New Object() {"Todos", "Facturados", "Tarjetas / NoMod", "Modificados"})
        Me.CboFiltro.Location = New System.Drawing.Point(12, 433)
        Me.CboFiltro.Name = "CboFiltro"
        Me.CboFiltro.Size = New System.Drawing.Size(121, 21)
        Me.CboFiltro.TabIndex = 106
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 456)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(247, 13)
        Me.Label5.TabIndex = 102
        Me.Label5.Text = "F - Facturado  /  T - No Tomar en Cuenta"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 472)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(295, 13)
        Me.Label7.TabIndex = 103
        Me.Label7.Text = "P - Previamente Mod.  / A=1 - Mod. Sesion Actual"
        '
        'LblPagado
        '
        Me.LblPagado.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblPagado.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblPagado.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPagado.Location = New System.Drawing.Point(531, 234)
        Me.LblPagado.Name = "LblPagado"
        Me.LblPagado.Size = New System.Drawing.Size(93, 17)
        Me.LblPagado.TabIndex = 108
        Me.LblPagado.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label14.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(463, 234)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 17)
        Me.Label14.TabIndex = 107
        Me.Label14.Text = "Pagado"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblPropinas
        '
        Me.LblPropinas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblPropinas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.LblPropinas.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPropinas.Location = New System.Drawing.Point(531, 276)
        Me.LblPropinas.Name = "LblPropinas"
        Me.LblPropinas.Size = New System.Drawing.Size(93, 17)
        Me.LblPropinas.TabIndex = 110
        Me.LblPropinas.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Label16.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(463, 276)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(65, 17)
        Me.Label16.TabIndex = 109
        Me.Label16.Text = "Propinas"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblDate
        '
        Me.LblDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblDate.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDate.Location = New System.Drawing.Point(552, 75)
        Me.LblDate.Name = "LblDate"
        Me.LblDate.Size = New System.Drawing.Size(164, 21)
        Me.LblDate.TabIndex = 111
        Me.LblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FrmFolios
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(838, 488)
        Me.Controls.Add(Me.LblDate)
        Me.Controls.Add(Me.DGVTrans)
        Me.Controls.Add(Me.LblPagado)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.CboFiltro)
        Me.Controls.Add(Me.LblCambio)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LblCount)
        Me.Controls.Add(Me.LblPointer)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.BtnGrabaOrder)
        Me.Controls.Add(Me.BtnOrder)
        Me.Controls.Add(Me.TxbPagos)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblFact)
        Me.Controls.Add(Me.LblSta)
        Me.Controls.Add(Me.BtnLeeBD)
        Me.Controls.Add(Me.BtnLeeFolios)
        Me.Controls.Add(Me.LblTranfA)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.LblSocio)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.LblNCajero)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.LblNMesero)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.LblMesero)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.LblFolio)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.DGVFolios)
        Me.Controls.Add(Me.TxbHora)
        Me.Controls.Add(Me.TxbCuenta)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.LblTrans)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.LblTotal)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.LblIva)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LblSubTotal)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbl9)
        Me.Controls.Add(Me.LblPropinas)
        Me.Controls.Add(Me.Label16)
        Me.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFolios"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Folios"
        CType(Me.DGVFolios, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGVTrans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LblIva As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblSubTotal As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LblTotal As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LblTrans As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TxbCuenta As System.Windows.Forms.TextBox
    Friend WithEvents TxbHora As System.Windows.Forms.TextBox
    Friend WithEvents DGVFolios As System.Windows.Forms.DataGridView
    Friend WithEvents LblNMesero As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LblMesero As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LblFolio As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents LblTranfA As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents LblSocio As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents LblNCajero As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents BtnLeeFolios As System.Windows.Forms.Button
    Friend WithEvents BtnLeeBD As System.Windows.Forms.Button
    Friend WithEvents LblSta As System.Windows.Forms.Label
    Friend WithEvents LblFact As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxbPagos As System.Windows.Forms.TextBox
    Friend WithEvents BtnOrder As System.Windows.Forms.Button
    Friend WithEvents DGVTrans As System.Windows.Forms.DataGridView
    Friend WithEvents BtnGrabaOrder As System.Windows.Forms.Button
    Friend WithEvents BGWGrabar As System.ComponentModel.BackgroundWorker
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LblPointer As System.Windows.Forms.Label
    Friend WithEvents LblCount As System.Windows.Forms.Label
    Friend WithEvents LblCambio As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CboFiltro As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblPagado As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents LblPropinas As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents LblDate As System.Windows.Forms.Label
End Class
