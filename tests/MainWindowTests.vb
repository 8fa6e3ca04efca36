' Ventana principal: inicio (M1), Folios y configuracion (M3), MarcaFolio propio (M4) y cierre (M5).
Public Class MainWindowTests
    Private Function Luz(ByVal frm As FrmManQueV1) As Color
        ' The status light is a private button read through reflection; its back color carries the
        ' state.
        Return CType(Privado(frm, "btnConn"), Button).BackColor
    End Function

    <Fact>
    Public Sub Load_ListaLasFechasDeLasOrderYLuzRojaSinServidor()
        ' Both order files are listed by their dates, 031524 and 031624, and an empty SQLSvr
        ' setting gives a red light.
        PreparaPos("Order1.que", "Order2.que")
        FijaSetting("SQLSvr", "")
        Using frm As New FrmManQueV1
            frm.Show()
            Assert.Equal({"031524", "031624"}, frm.CboOrder.Items.Cast(Of String))
            Assert.Equal(Color.Red, Luz(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Luz_VerdeConElServidorDeFacturasRojaSinEl()
        PreparaPos()
        ' The setting is written before the form exists, so the form uses it when shown.
        FijaSetting("SQLSvr", ServidorSql)
        Using frm As New FrmManQueV1
            frm.Show()
            Assert.Equal(Color.Green, Luz(frm))
        End Using
        ' Loopback port 1 in place of the test server turns the light red.
        FijaSetting("SQLSvr", "127.0.0.1,1")
        Using frm As New FrmManQueV1
            frm.Show()
            Assert.Equal(Color.Red, Luz(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Botones_AbrenFoliosYLaConfiguracionDeImpresora()
        PreparaPos()
        Dim abiertas As New List(Of String)
        ' The responder records and closes each Folios or printer-settings form so each click can
        ' return; it gives False for any other form.
        Using frm As New FrmManQueV1, d As New Dialogos(responde:=Function(f)
                                                                       If Not (TypeOf f Is FrmFolios OrElse TypeOf f Is FrmImpNtas) Then Return False
                                                                       abiertas.Add(f.Name)
                                                                       f.Close()
                                                                       Return True
                                                                   End Function)
            frm.Show()
            frm.BtnFolios.PerformClick()
            frm.btnCfg.PerformClick()
        End Using
        Assert.Equal({"FrmFolios", "FrmImpNtas"}, abiertas)
    End Sub

    <Fact>
    Public Sub AbrirOrder_LlenaLineasCuentasYTransacciones()
        PreparaPos("Order1.que", "Order2.que")
        Using frm As New FrmManQueV1
            frm.Show()
            ' Index 1 is Order2.que, 031624. The asserts after the Using read module globals,
            ' which outlive the form.
            frm.CboOrder.SelectedIndex = 1
            frm.BtnOpenOrder.PerformClick()
        End Using
        Assert.Equal(File.ReadAllLines("C:\Pos\Order2.que"), listOrderQ)
        Assert.Equal("031624", mFechaOrder)
        Assert.Equal("C:\Pos\Order2.que", mStrOrdSourceFile)
        Assert.Equal({"000201", "000202", "000203"}, dtMQueRecs.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Folio"))))
        ' 000202 already comes marked in the file, and the other two flags are blank.
        Assert.Equal({" ", "F", " "}, dtMQueRecs.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("F"))))
        Assert.Equal(Of Object)(87D, dtMQueRecs.Rows(1)("Credits"))
        Assert.Equal(6, dtMQueTran.Rows.Count)
        ' Transactions are tied to their account through LastTransPointer.
        Assert.Equal({"10610", "10620", "92000"}, dtMQueTran.Select("LastTransPointer = '000005'").Select(Function(r) CStr(r("Plu"))))

        ' Sin Order1.que, el primer renglon es la fecha de Order2.que y abre ese archivo.
        PreparaPos("Order2.que")
        ' With Order2.que alone, its date is the first item, so opening without choosing loads it
        ' and shows its path in the title.
        Using frm As New FrmManQueV1, d As New Dialogos()
            frm.Show()
            frm.BtnOpenOrder.PerformClick()
            Assert.Equal("LanviTix - C:\Pos\Order2.que", frm.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OrderFaltanteOIlegible_SeAvisaYNoSeCargaNada()
        PreparaPos("Order1.que")
        ' A good load comes first. Then a short file and a missing file each fail with one
        ' message, and the earlier data stays as it was.
        Assert.True(LeeOrderQue("C:\Pos\Order1.que"))
        File.WriteAllText("C:\Pos\Order3.que", "H corto" & vbCrLf)
        Using d As New Dialogos()
            Assert.False(LeeOrderQue("C:\Pos\Order3.que"))
            Assert.False(LeeOrderQue("C:\Pos\Order9.que"))
            Assert.Equal(2, d.Mensajes.Count)
        End Using
        Assert.Equal("C:\Pos\Order1.que", mStrOrdSourceFile)
        Assert.Equal(5, dtMQueRecs.Rows.Count)
    End Sub

    <Fact>
    Public Sub MarcaFolio_DeLaVentanaPrincipalMarcaLaCuentaYSuLinea()
        PreparaPos("Order1.que")
        LeeOrderQue("C:\Pos\Order1.que")
        Using frm As New FrmManQueV1
            Assert.Equal(1, frm.MarcaFolio("000104", "F", ""))
            Assert.Equal("F", Marca("000104"))
            Assert.Equal("5"c, listOrderQ(14)(44))
            Dim antes As List(Of String) = listOrderQ.ToList()
            Assert.Equal(0, frm.MarcaFolio("555555", "F", ""))
            Assert.Equal(antes, listOrderQ)
            Assert.Equal(1, frm.MarcaFolio("", "N", "000015"))
            Assert.Equal(" "c, listOrderQ(14)(44))
        End Using
    End Sub

    <Fact>
    Public Sub Cerrar_ConMarcasSinGrabarYSi_RespaldaGrabaYEscribeElLog()
        PreparaPos("Order1.que")
        Dim original() As Byte = File.ReadAllBytes("C:\Pos\Order1.que")
        ' Closing with unsaved marks asks once. Yes backs up the original as Order1_FQ.que, writes
        ' the mark, and appends to LanviTix.log beside the application assembly.
        Using frm As New FrmManQueV1, d As New Dialogos("Yes")
            frm.Show()
            frm.BtnOpenOrder.PerformClick()
            frm.MarcaFolio("000102", "F", "")
            frm.Close()
            Assert.Single(d.Mensajes)
        End Using
        Assert.Equal(original, File.ReadAllBytes("C:\Pos\Order1_FQ.que"))
        Assert.Equal("5"c, File.ReadAllLines("C:\Pos\Order1.que")(5)(44))
        Dim log As String = Path.Combine(Path.GetDirectoryName(GetType(FrmManQueV1).Assembly.Location), "LanviTix.log")
        Assert.EndsWith(" Finalizando Aplicacion", File.ReadAllLines(log).Last())
    End Sub

    <Fact>
    Public Sub Cerrar_SinCambiosNoPreguntaYConNoDejaElArchivo()
        PreparaPos("Order1.que")
        Dim original() As Byte = File.ReadAllBytes("C:\Pos\Order1.que")
        ' Without marks no question is asked. With marks, No leaves the file byte for byte as it
        ' was and creates no backup.
        Using frm As New FrmManQueV1, d As New Dialogos("No")
            frm.Show()
            frm.BtnOpenOrder.PerformClick()
            frm.Close()
            Assert.Empty(d.Mensajes)
        End Using
        Using frm As New FrmManQueV1, d As New Dialogos("No")
            frm.Show()
            frm.BtnOpenOrder.PerformClick()
            frm.MarcaFolio("000102", "F", "")
            frm.Close()
            Assert.Single(d.Mensajes)
        End Using
        Assert.Equal(original, File.ReadAllBytes("C:\Pos\Order1.que"))
        Assert.False(File.Exists("C:\Pos\Order1_FQ.que"))
    End Sub
End Class
