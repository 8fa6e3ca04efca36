' Impresora de notas: settings (P1-P3), pagina de prueba (P4) y notas (F9, N1, N2).
Public Class PrinterTests
    ''' <summary>
    ''' The paper-cut sequence, the same one Impresora.Texto splits on.
    ''' </summary>
    Private Const Corte As String = ChrW(29) & "VA" & ChrW(3)

    <Fact>
    Public Sub Settings_GuardadosSeMuestranAlAbrirDeNuevo()
        Using frm As New FrmImpNtas
            frm.Show()
            ' Type index 2 shows the IP and port boxes, and saving stores both values.
            frm.CboType.SelectedIndex = 2
            frm.txbIP.Text = "127.0.0.1"
            frm.txbTCPPort.Text = "9101"
            frm.BtnGuardar.PerformClick()
        End Using
        ' Clearing the global shows that the next form reads the saved settings, not what was left
        ' in memory.
        mPrnPort = String.Empty
        Using frm As New FrmImpNtas
            frm.Show()
            Assert.Equal(2, frm.CboType.SelectedIndex)
            Assert.True(frm.txbIP.Visible)
            Assert.Equal("127.0.0.1", frm.txbIP.Text)
            Assert.Equal("9101", frm.txbTCPPort.Text)
            ' Index 1 hides the IP box. Saving it stores LPT1 and blanks the TCP address and port,
            ' as the last assert shows.
            frm.CboType.SelectedIndex = 1
            Assert.False(frm.txbIP.Visible)
            frm.BtnGuardar.PerformClick()
        End Using
        Using frm As New FrmImpNtas
            frm.Show()
            Assert.Equal(1, frm.CboType.SelectedIndex)
        End Using
        Assert.Equal({"LPT1", "", ""}, {mPrnPort, mPrnTCPIP, mPrnTCPPort})
    End Sub

    <Fact>
    Public Sub PaginaDePrueba_LlegaALaImpresoraLanConRegletaAlineacionesYCortes()
        Using imp As New Impresora, frm As New FrmImpNtas
            frm.Show()
            frm.CboType.SelectedIndex = 2
            frm.txbIP.Text = "127.0.0.1"
            frm.txbTCPPort.Text = imp.Puerto.ToString
            frm.BtnGuardar.PerformClick()
            ' Texto(2) waits for both cuts, since the test page starts and ends with one. The
            ' ruler is 42 columns wide, and the aligned lines begin with ESC a and 0, 1 or 2 for
            ' left, center or right.
            frm.BtnPrueba.PerformClick()
            Assert.Equal(Corte & "123456789012345678901234567890123456789012" & vbLf & "         1         2         3         4  " & vbLf &
                         ChrW(27) & "a" & ChrW(0) & "IZQUIERDA" & vbLf & ChrW(27) & "a" & ChrW(1) & "CENTRO" & vbLf &
                         ChrW(27) & "a" & ChrW(2) & "DERECHA" & vbLf & ChrW(27) & "a" & ChrW(1) & "CENTRO" & vbLf & Corte, imp.Texto(2))
        End Using
    End Sub

    <Fact>
    Public Sub PreparePort_SinNadieEscuchando_AvisaYDevuelveFalse()
        Dim puerto As Integer
        ' Disposing the Impresora at once frees a port with nothing listening, so PreparePort
        ' cannot connect and reports a single error.
        Using imp As New Impresora
            puerto = imp.Puerto
        End Using
        mPrnPort = "LAN"
        mPrnTCPIP = "127.0.0.1"
        mPrnTCPPort = puerto.ToString
        Using d As New Dialogos()
            DefinePuerto()
            Assert.False(PreparePort())
            Assert.StartsWith("Error al abrir la impresora", Assert.Single(d.Mensajes))
        End Using
    End Sub

    <Fact>
    Public Sub Notas_ListaLasNotasYSusLineasEImprimeLaSeleccionada()
        Using imp As New Impresora, frm As FrmFolios = AbreFolios()
            mPrnPort = "LAN"
            mPrnTCPIP = "127.0.0.1"
            mPrnTCPPort = imp.Puerto.ToString
            ' BtnOrder opens the notes form without blocking, so it is found in OpenForms.
            ' Selecting 000102 shows its five lines, and BtnImprime prints them.
            frm.BtnOrder.PerformClick()
            Using notas As NotasQuev3 = Application.OpenForms.OfType(Of NotasQuev3).Single()
                Assert.Equal(5, notas.DGVNotas.Rows.Count)
                notas.DGVNotas.CurrentCell = notas.DGVNotas.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Folio").Value) = "000102").Cells(0)
                Assert.Equal(5, notas.DGVLineas.Rows.Count)
                notas.BtnImprime.PerformClick()
            End Using
            Dim lineas() As String = imp.Texto().Split(ChrW(10))
            Assert.Equal(ChrW(27) & "a" & ChrW(1) & "NOTA 000102", lineas(0))
            Assert.Equal("Fecha: 15/03/2024  Hora: 12:40", lineas(1))
            Assert.Equal({ChrW(27) & "a" & ChrW(0) & "  1 ENCHILADAS                      150.00", "  4 CERVEZA                         200.00"}, lineas.Skip(3).Take(2))
            Assert.Equal(ChrW(27) & "a" & ChrW(2) & "SUBTOTAL       350.00", lineas(5))
            Assert.Equal("TOTAL       406.00", lineas(7))
            Assert.Equal({ChrW(27) & "a" & ChrW(0) & "TARJETA                             406.00", Corte}, lineas.Skip(8))
        End Using
    End Sub
End Class
