''' <summary>
''' Lists the order's accounts and, for the selected one, its transaction lines, matched where
''' LastTransPointer equals the account's Pointer, and prints that account as a receipt. ImprimeNota
''' sends nothing unless DefinePuerto and PreparePort open the printer, then writes the header, item
''' lines, totals and Plu-9 lines, and cuts.
''' </summary>
Public Class NotasQuev3
    ' Trabaja sobre las copias dtOrderRecs y dtOrderTransactions que hace FrmFolios.
    Private Sub NotasQuev3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatoDgv(DGVNotas, Color.GreenYellow, 0, True)
        FormatoDgv(DGVLineas, Color.Cyan, 0, True)
        DGVNotas.DataSource = dtOrderRecs
    End Sub

    Private Sub DGVNotas_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGVNotas.SelectionChanged
        If DGVNotas.SelectedRows.Count = 0 Then Exit Sub
        DGVLineas.DataSource = New DataView(dtOrderTransactions, "LastTransPointer = '" & DGVNotas.SelectedRows(0).Cells("Pointer").Value & "'", _
                                            "Pointer", DataViewRowState.CurrentRows)
    End Sub

    Private Sub BtnImprime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnImprime.Click
        If DGVNotas.SelectedRows.Count = 0 Then Exit Sub
        ImprimeNota(DGVNotas.SelectedRows(0).Cells("Pointer").Value)
    End Sub

    Public Sub ImprimeNota(ByVal stPointer As String)
        ' With no account of that Pointer the Select result is empty, and indexing it raises an
        ' exception.
        Dim nota As DataRow = dtOrderRecs.Select("Pointer = '" & stPointer & "'")(0)
        ' The condition ends at Plu so each loop can complete it; lines voided with "V" are always
        ' left out.
        Dim stLineas As String = "LastTransPointer = '" & stPointer & "' AND Void NOT LIKE 'V' AND Plu "

        DefinePuerto()
        If PreparePort() = False Then Exit Sub

        Centro()
        Print("NOTA " & nota.Item("Folio"))
        ' mFechaOrder is MMDDYY, so the day (characters 2-3) is placed before the month, and the
        ' century is fixed as 20.
        Print("Fecha: " & mFechaOrder.Substring(2, 2) & "/" & mFechaOrder.Substring(0, 2) & "/20" & mFechaOrder.Substring(4, 2) & _
              "  Hora: " & nota.Item("HoraC"))
        Print("Cuenta: " & nota.Item("Cuenta"))
        Izquierda()
        For Each dr As DataRow In dtOrderTransactions.Select(stLineas & "NOT LIKE '9%'", "Pointer")
            ' Item lines are 42 characters, 3+1+26+12; longer descriptions are not cut.
            Print(CDec(dr.Item("Quantity")).ToString("0").PadLeft(3) & " " & dr.Item("ItemDesc").ToString.PadRight(26) & _
                  CDec(dr.Item("Amount")).ToString("#,##0.00").PadLeft(12))
        Next
        Derecha()
        Print("SUBTOTAL " & CDec(nota.Item("SubTotal")).ToString("#,##0.00").PadLeft(12))
        Print("IVA " & CDec(nota.Item("Iva")).ToString("#,##0.00").PadLeft(12))
        ' Computed from SubTotal plus Iva, because LeeOrderQue loads the Total column as zero.
        Print("TOTAL " & CDec(nota.Item("SubTotal") + nota.Item("Iva")).ToString("#,##0.00").PadLeft(12))
        Izquierda()
        For Each dr As DataRow In dtOrderTransactions.Select(stLineas & "LIKE '9%'", "Pointer")
            Print(dr.Item("ItemDesc").ToString.PadRight(30) & CDec(dr.Item("Amount")).ToString("#,##0.00").PadLeft(12))
        Next
        Corte()
    End Sub
End Class
