Imports System.ComponentModel

' Pantalla de Folios sobre Order1.que (F1-F11).
Public Class FoliosTests
    ''' <summary>
    ''' The grid lists the five accounts of Order1.que in folio order. The total is compared as
    ''' Object, so the cell must hold a Decimal and not just an equal number of another type.
    ''' </summary>
    <Fact>
    Public Sub Lista_CuentasOrdenadasConTotalFechaCuentaYColores()
        Using frm As FrmFolios = AbreFolios()
            Assert.Equal({"000099", "000101", "000102", "000103", "000104"},
                         frm.DGVFolios.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Folio").Value)))
            Assert.Equal(Of Object)(104.4D, Fila(frm, "000103").Cells("Total").Value)
            Assert.Equal("Fecha: 15/03/2024", frm.LblDate.Text)
            Assert.Equal("Cuentas: 5", frm.LblCount.Text)
            ' 000101 is the invoiced account, as the selection test shows, and it is LightSalmon;
            ' 000102 is GreenYellow.
            Assert.Equal(Color.LightSalmon, Fila(frm, "000101").Cells(0).Style.BackColor)
            Assert.Equal(Color.GreenYellow, Fila(frm, "000102").Cells(0).Style.BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub Seleccion_MuestraPagosPropinasTransaccionesYEstado()
        Using frm As FrmFolios = AbreFolios()
            ' Selecting 000102 fills paid, tips, transaction count, member and two card payment
            ' lines, and leaves the status empty. Selecting 000103 shows it as open, and 000101 as
            ' invoiced.
            Selecciona(frm, "000102")
            Assert.Equal("406.00", frm.LblPagado.Text)
            Assert.Equal("40.00", frm.LblPropinas.Text)
            Assert.Equal("2", frm.LblTrans.Text)
            Assert.Equal("SOCIO 0042", frm.LblSocio.Text)
            Assert.Equal(2, frm.TxbPagos.Lines.Count(Function(l) l.Contains("TARJETA")))
            Assert.Equal("NO FACTURADO", frm.LblFact.Text)
            Assert.Equal(String.Empty, frm.LblSta.Text)
            Selecciona(frm, "000103")
            Assert.Equal("CUENTA ABIERTA", frm.LblSta.Text)
            Selecciona(frm, "000101")
            Assert.Equal("FACTURADO", frm.LblFact.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TeclaV_MuestraTransaccionesConTotalYCambio_FlechasRefrescan_OtraTeclaOculta()
        Using frm As FrmFolios = AbreFolios()
            Selecciona(frm, "000102")
            ' The v key shows the transaction grid: five rows, then a TOTAL row and a CAMBIO row.
            ' 350 and 5 match the two item lines printed for 000102 in the printer test: 1 for
            ' 150.00 and 4 for 200.00.
            Tecla(frm, "v"c)
            Assert.True(frm.DGVTrans.Visible)
            Dim filas = frm.DGVTrans.Rows.Cast(Of DataGridViewRow).ToList()
            Assert.Equal(7, filas.Count)
            Assert.Equal("========TOTAL========", filas(5).Cells("ModDesc").Value)
            Assert.Equal(Of Object)(350D, filas(5).Cells("Amount").Value)
            Assert.Equal(Of Object)(5D, filas(5).Cells("Quantity").Value)
            Assert.Equal(" =======CAMBIO======", filas(6).Cells("ModDesc").Value)
            Assert.Equal(Color.Yellow, filas(2).Cells(0).Style.BackColor)
            Assert.Equal(Color.LightGreen, filas(3).Cells(0).Style.BackColor)

            frm.DGVFolios.Rows(4).Selected = True
            ' While the grid is shown, the Down arrow on the form reloads it, and the last change
            ' row then holds 84.
            TeclaAbajo(frm, Keys.Down)
            Dim cambio = frm.DGVTrans.Rows.Cast(Of DataGridViewRow).Last()
            Assert.Equal(Of Object)(84D, cambio.Cells("Amount").Value)

            ' Any key other than v hides the grid again.
            Tecla(frm, "x"c)
            Assert.False(frm.DGVTrans.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TeclasFyN_MarcanYDesmarcanCuentaLineaYColor()
        Using frm As FrmFolios = AbreFolios()
            Selecciona(frm, "000102")
            Tecla(frm, "f"c)
            Assert.Equal("F", Marca("000102"))
            Assert.Equal("5"c, listOrderQ(5)(44))
            Assert.Contains("000006", ListFoliosF)
            Assert.Equal(Color.LightSalmon, Fila(frm, "000102").Cells(0).Style.BackColor)

            ' The n key undoes all three and restores the alternating row color. The last check
            ' shows that marking and then unmarking leaves every line exactly as read from the
            ' file.
            Tecla(frm, "n"c)
            Assert.Equal(" ", Marca("000102"))
            Assert.Equal(" "c, listOrderQ(5)(44))
            Assert.DoesNotContain("000006", ListFoliosF)
            Assert.Equal(frm.DGVFolios.AlternatingRowsDefaultCellStyle.BackColor, Fila(frm, "000102").Cells(0).Style.BackColor)
            Assert.Equal(File.ReadAllLines("C:\Pos\Order1.que"), listOrderQ)
        End Using
    End Sub

    <Fact>
    Public Sub LeeFoliosTxt_MarcaLosFoliosDelArchivoYDiceCuantos()
        Using frm As FrmFolios = AbreFolios(), d As New Dialogos()
            ' Folios.Txt marks 000102 and 000104, whose line is index 14, and leaves 000103
            ' unmarked. The count is reported in a MsgBox that Dialogos captures.
            frm.BtnLeeFolios.PerformClick()
            Assert.Equal({"2 Folios Marcados!"}, d.Mensajes)
            Assert.Equal("F", Marca("000102"))
            Assert.Equal("F", Marca("000104"))
            Assert.Equal("5"c, listOrderQ(14)(44))
            Assert.Equal(" ", Marca("000103"))
        End Using
    End Sub

    <Fact>
    Public Sub LeeFoliosTxt_DeLargoQueNoEsMultiploDe19_AvisaYNoMarca()
        Using frm As FrmFolios = AbreFolios(), d As New Dialogos()
            ' Records are 19 characters: 17 plus CRLF make 19, but the trailing 01 brings the
            ' total to 21. That is not a multiple of 19, so the file is rejected and nothing is
            ' marked.
            File.WriteAllText("C:\Pos\Folios.Txt", "01000102202403150" & vbCrLf & "01")
            frm.BtnLeeFolios.PerformClick()
            Assert.StartsWith("Error al leer Archivo Folios.Txt", Assert.Single(d.Mensajes))
            Assert.Equal(" ", Marca("000102"))
        End Using
    End Sub

    <Fact>
    Public Sub Filtro_TodosFacturadosTYModificados()
        Using frm As FrmFolios = AbreFolios()
            Selecciona(frm, "000104")
            Tecla(frm, "f"c)
            ' After 000104 is marked, index 1 shows only marked accounts, all LightSalmon: 000101
            ' from the file plus 000104. Indexes 2 and 3 show nothing for this data, and 0 brings
            ' back all five.
            frm.CboFiltro.SelectedIndex = 1
            Assert.Equal({"000101", "000104"}, frm.DGVFolios.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Folio").Value)))
            Assert.True(frm.DGVFolios.Rows.Cast(Of DataGridViewRow).All(Function(r) r.Cells(0).Style.BackColor = Color.LightSalmon))
            frm.CboFiltro.SelectedIndex = 2
            Assert.Equal(0, frm.DGVFolios.Rows.Count)
            frm.CboFiltro.SelectedIndex = 3
            Assert.Equal(0, frm.DGVFolios.Rows.Count)
            frm.CboFiltro.SelectedIndex = 0
            Assert.Equal(5, frm.DGVFolios.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub GrabaOrder_RespaldaElArchivoYLoReescribeConLasMarcas()
        Using frm As FrmFolios = AbreFolios()
            Dim original() As Byte = File.ReadAllBytes("C:\Pos\Order1.que")
            Selecciona(frm, "000103")
            Tecla(frm, "f"c)
            frm.BtnGrabaOrder.PerformClick()
            ' Mientras graba, el boton queda deshabilitado y un segundo clic no hace nada.
            frm.BtnGrabaOrder.PerformClick()
            Dim limite As Date = Now.AddSeconds(10)
            ' The save runs on a BackgroundWorker whose completion arrives through the message
            ' loop. DoEvents is pumped until it finishes and the button is enabled again, with a
            ' ten-second cap so a hang fails instead of blocking.
            Do While (frm.BGWGrabar.IsBusy OrElse Not frm.BtnGrabaOrder.Enabled) AndAlso Now < limite
                Application.DoEvents()
            Loop
            ' The _FQ copy keeps the bytes from before the save. The rewritten file matches
            ' listOrderQ, with 5 at index 44 of 000103's line, and the progress bar ends full at
            ' 21.
            Assert.Equal(original, File.ReadAllBytes("C:\Pos\Order1_FQ.que"))
            Assert.Equal(listOrderQ, File.ReadAllLines("C:\Pos\Order1.que"))
            Assert.Equal("5"c, File.ReadAllLines("C:\Pos\Order1.que")(11)(44))
            Assert.Equal(21, frm.ProgressBar1.Maximum)
            Assert.Equal(21, frm.ProgressBar1.Value)
        End Using
    End Sub

    <Fact>
    Public Sub Cuenta_SoloDigitosYEnterRellenaASeis()
        Using frm As FrmFolios = AbreFolios()
            ' A letter is swallowed through Handled, a digit passes, and Enter pads 42 to six
            ' digits, 000042.
            Assert.True(Tecla(frm.TxbCuenta, "a"c).Handled)
            Assert.False(Tecla(frm.TxbCuenta, "4"c).Handled)
            frm.TxbCuenta.Text = "42"
            Tecla(frm.TxbCuenta, ChrW(13))
            Assert.Equal("000042", frm.TxbCuenta.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Ordenar_ConservaLosColores()
        Using frm As FrmFolios = AbreFolios()
            ' Sorting by Total descending puts 000102 first, and each row keeps its color rather
            ' than the color staying at its old position.
            frm.DGVFolios.Sort(frm.DGVFolios.Columns("Total"), ListSortDirection.Descending)
            Assert.Equal("000102", frm.DGVFolios.Rows(0).Cells("Folio").Value)
            Assert.Equal(Color.LightSalmon, Fila(frm, "000101").Cells(0).Style.BackColor)
            Assert.Equal(Color.GreenYellow, Fila(frm, "000102").Cells(0).Style.BackColor)
        End Using
    End Sub
End Class
