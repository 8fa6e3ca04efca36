' "Lee BDRfc": folios facturados de la base de facturas (F6), con el SQL Server de prueba.
Public Class InvoiceTests
    ''' <summary>
    ''' Builds a Dialogos responder that fills the date form, accepts it and reports it handled. Any
    ''' other form gets False and is left for later ticks.
    ''' </summary>
    Private Function Fechas(ByVal inicial As Date, ByVal final As Date) As Func(Of Form, Boolean)
        Return Function(f)
                   Dim frm As FrmDates = TryCast(f, FrmDates)
                   If frm Is Nothing Then Return False
                   frm.DtpInicial.Value = inicial
                   frm.DtpFinal.Value = final
                   frm.BtnAceptar.PerformClick()
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub LeeBDRfc_MarcaSoloLosFoliosFacturadosDelRango()
        Using frm As FrmFolios = AbreFolios(), d As New Dialogos(responde:=Fechas(#3/15/2024#, #3/15/2024#))
            ' The button reads these module globals, so they are set before the click.
            mStrSQLSvr = ServidorSql
            mStrLicSierra = "1234"
            frm.BtnLeeBD.PerformClick()
            Assert.Equal({"2 Folios Marcados!"}, d.Mensajes)
            ' The start date is kept as text in the form 2024-03-15T00:00:00.
            Assert.Equal("2024-03-15T00:00:00", mFecInicial)
            ' Among the five accounts only 000101 and 000102 are marked for that day, and 000102's
            ' line gets 5 at index 44.
            Assert.Equal({"F", "F", " ", " ", " "}, {"000101", "000102", "000103", "000104", "000099"}.Select(AddressOf Marca))
            Assert.Equal("5"c, listOrderQ(5)(44))
        End Using
    End Sub

    <Fact>
    Public Sub LeeBDRfc_SinBaseDelAnio_AvisaElErrorYNoMarcaNada()
        ' For 2023 an error message comes first, then a zero count, and listOrderQ is untouched.
        Using frm As FrmFolios = AbreFolios(), d As New Dialogos(responde:=Fechas(#3/15/2023#, #3/15/2023#))
            mStrSQLSvr = ServidorSql
            mStrLicSierra = "1234"
            frm.BtnLeeBD.PerformClick()
            Assert.StartsWith("Error al leer BDRfc", d.Mensajes.First())
            Assert.Equal("0 Folios Marcados!", d.Mensajes.Last())
            Assert.Equal(File.ReadAllLines("C:\Pos\Order1.que"), listOrderQ)
        End Using
    End Sub
End Class
