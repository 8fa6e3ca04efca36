Imports System.Globalization

Public Class FrmDates
    ' mFecInicial y mFecFinal siempre tienen las fechas que muestra la forma, aunque se cierre
    ' sin Aceptar. El formato ISO lo comparan igual SQL Server y SQLite; el año va primero.
    Private Sub FrmDates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FijaFechas()
    End Sub

    Private Sub Dtp_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DtpInicial.ValueChanged, DtpFinal.ValueChanged
        FijaFechas()
    End Sub

    Private Sub FijaFechas()
        mFecInicial = DtpInicial.Value.ToString("yyyy-MM-dd'T'00:00:00", CultureInfo.InvariantCulture)
        mFecFinal = DtpFinal.Value.ToString("yyyy-MM-dd'T'23:59:59", CultureInfo.InvariantCulture)
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
