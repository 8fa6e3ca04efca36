' Shows the queued order records in a grid, lets the user mark accounts as invoiced one at a time
' or in bulk, and writes the changed order lines back to the order file. LoadDGV binds the shared
' dtMQueRecs table through bsQueRecs. Selecting a row fills the detail labels via LoadCtaTrans
' and, when the transaction pane is on, MuestraTrans lists that account's rows from dtMQueTran.
' Marking goes through MarcaFolio, which updates the data row, the shared ListFoliosF and ListDNT
' lists and, through MarcaOrderQue, the matching text line in listOrderQ. Saving runs on
' BGWGrabar, which backs up the order file before overwriting it with those lines.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.ComponentModel

Public Class FrmFolios
    ''' <summary>
    ''' Kept False while the grid is being rebound, so DGVFolios_SelectionChanged ignores the
    ''' selection events that binding raises; LoadDGV sets it True at the end.
    ''' </summary>
    Dim bolDisplay As Boolean = False
    Dim strStatus As String
    Dim IsAlpha As Boolean = False
    Dim IsDigit As Boolean = False
    ''' <summary>
    ''' True while the transaction pane DGVTrans is shown; the key handlers toggle it, and
    ''' LoadCtaTrans refreshes the pane only while it is set.
    ''' </summary>
    Dim bolTrans As Boolean = False
    ''' <summary>
    ''' Sits between dtMQueRecs and DGVFolios so FiltroCuentas can filter the shown rows without
    ''' touching the table.
    ''' </summary>
    Dim bsQueRecs As New BindingSource
    ''' <summary>
    ''' Working copy of listOrderQ that the background save writes out.
    ''' </summary>
    Dim ListOrderTemp As New List(Of String)
    Dim CellBkColor As Color
    Dim bolC As Boolean = False
    Dim bolM As Boolean = False

    ''' <summary>
    ''' Up and Down arrows move the grid selection, so an open transaction pane is rebuilt for the
    ''' selected account's Pointer.
    ''' </summary>
    Private Sub FrmFolios_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If bolTrans Then
            If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
                DGVTrans.DataSource = Nothing
                MuestraTrans(DGVFolios.SelectedRows(0).Cells("Pointer").Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' F and N mark or unmark the selected account, V toggles the transaction pane, and any other
    ''' key hides it.
    ''' </summary>
    Private Sub FrmFolios_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If DGVFolios.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        ' The comparison uses the upper-cased character, so lower-case f, n and v act the same.
        If e.KeyChar.ToString.ToUpper = "F" Or e.KeyChar.ToString.ToUpper = "N" Then
            MarcaFolio(DGVFolios.SelectedRows(0).Cells("Folio").Value, _
                        e.KeyChar.ToString.ToUpper, DGVFolios.SelectedRows(0).Cells("Pointer").Value())
        Else
            If e.KeyChar.ToString.ToUpper = "V" Then
                If bolTrans Then
                    bolTrans = False
                    DGVTrans.Visible = False
                Else
                    DGVTrans.DataSource = Nothing
                    bolTrans = True
                    MuestraTrans(DGVFolios.SelectedRows(0).Cells("Pointer").Value())
                End If
            Else
                bolTrans = False
                DGVTrans.Visible = False
            End If
        End If
    End Sub

    Private Sub FrmFolios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DGVTrans.Visible = False
        BtnOrder.Visible = False
        BtnOrder.Visible = True

        If mBolRunAdj Then
            BtnGrabaOrder.Enabled = False
        End If

        ' Setting index 0 raises SelectedIndexChanged, which clears any filter before the grid is
        ' loaded.
        CboFiltro.SelectedIndex = 0

        LoadDGV()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from dtMQueRecs: sorts it, recomputes totals, rebinds through bsQueRecs,
    ''' repaints row colors and fills the date and count labels.
    ''' </summary>
    Public Sub LoadDGV()
        bolDisplay = False

        Vars.PrepLists()
        If dtMQueRecs.Rows.Count > 0 Then
            ' DefaultView.ToTable returns a new table in view order, so dtMQueRecs is replaced by
            ' a copy sorted by Folio and then HoraC; an empty table is left as it is.
            dtMQueRecs.DefaultView.Sort = "Folio, HoraC"
            dtMQueRecs = dtMQueRecs.DefaultView.ToTable()
        End If

        ' Totals are recomputed on the sorted table before it is bound, so the grid shows Subtotal
        ' plus Iva in Total.
        CalculaTotalesCobro()

        ' The binding source is pointed at the replaced table and its filter is reset, so all rows
        ' show until FiltroCuentas runs again.
        bsQueRecs.DataSource = Nothing
        bsQueRecs.DataSource = dtMQueRecs
        bsQueRecs.Filter = Nothing

        DGVFolios.DataSource = Nothing
        FormatoDgv(DGVFolios, Color.GreenYellow, 0, True)
        DGVFolios.DataSource = bsQueRecs

        FormatoDgv(DGVFolios, Color.GreenYellow, 0, True)

        DGVColors()

        Try
            ' mFechaOrder is read as month, day and two-digit year: "031524" gives "Fecha:
            ' 15/03/2024". A shorter or missing string makes Substring throw, and the label falls
            ' back to zeros.
            LblDate.Text = "Fecha: " + mFechaOrder.Substring(2, 2) + "/" + mFechaOrder.Substring(0, 2) + "/20" + mFechaOrder.Substring(4, 2)
        Catch ex As Exception
            LblDate.Text = "00/00/0000"
        End Try

        ' The count is taken right after the filter was reset, so it is the number of accounts in
        ' the table.
        LblCount.Text = "Cuentas: " + DGVFolios.Rows.Count.ToString("#,##0")

        bolDisplay = True
    End Sub

    ''' <summary>
    ''' Fills the detail panel for the account whose Pointer is strPointer. stT is the row's
    ''' Tendered value and decides whether the account shows as open. The other fields are read from
    ''' the currently selected grid row, so that row must be selected when this is called.
    ''' </summary>
    Public Sub LoadCtaTrans(ByVal strPointer As String, ByVal stT As String)
        ClearLabels()


        Dim dec As Decimal
        Dim Pagos As String = String.Empty
        Dim stTrans As String = String.Empty

        Dim dr As DataRow
        Dim dt As New DataTable
        Dim st As String
        Dim DecTips As Decimal

        Try

            ' Payment rows are this account's rows whose Plu starts with 9. Each one becomes a
            ' padded text line for TxbPagos.
            st = "LastTransPointer = '" & strPointer & "' AND Plu like '9%'"
            DecTips = 0
            For Each dr In dtMQueTran.Select(st)
                Decimal.TryParse(dr.Item("Amount"), dec)
                dec = dec.ToString("N2")
                ' PadLeft only pads. A field longer than its width, for example an ItemDesc over
                ' eight characters, is written whole and shifts the later columns.
                Pagos = Pagos & dr.Item("Void").ToString.PadLeft(1, " ") & " " & _
                        dr.Item("Plu").ToString.PadLeft(5, " ") & " " & _
                        dr.Item("ItemDesc").ToString.PadLeft(8, " ") & " " & _
                        dec.ToString.PadLeft(8, " ") & vbCrLf

                ' Tips are summed only from payments not marked V.
                If Not dr.Item("Void") = "V" Then
                    Decimal.TryParse(dr.Item("Tip"), dec)
                    DecTips += dec
                    DecTips = DecTips.ToString("N2")
                End If
            Next

            ' The transaction count covers the non-payment rows that are not voided.
            st = "LastTransPointer = '" & strPointer & "' AND Plu NOT like '9%' AND Void Not Like 'V'"
            stTrans = dtMQueTran.Select(st).Count

            TxbCuenta.Text = DGVFolios.SelectedRows(0).Cells("Cuenta").Value
            TxbHora.Text = DGVFolios.SelectedRows(0).Cells("HoraC").Value
            dec = DGVFolios.SelectedRows(0).Cells("SubTotal").Value : LblSubTotal.Text = dec.ToString("N2")
            dec = DGVFolios.SelectedRows(0).Cells("Iva").Value : LblIva.Text = dec.ToString("N2")
            dec = DGVFolios.SelectedRows(0).Cells("Total").Value : LblTotal.Text = dec.ToString("N2")
            dec = DGVFolios.SelectedRows(0).Cells("Credits").Value : LblPagado.Text = dec.ToString("N2")
            dec = DGVFolios.SelectedRows(0).Cells("Change").Value : LblCambio.Text = dec.ToString("N2")
            dec = DecTips : LblPropinas.Text = dec.ToString("N2")

            LblTrans.Text = DGVFolios.SelectedRows(0).Cells("CurrentTrans").Value
            LblTrans.Text = stTrans

            LblPointer.Text = DGVFolios.SelectedRows(0).Cells("Pointer").Value
            LblFolio.Text = DGVFolios.SelectedRows(0).Cells("Folio").Value
            LblMesero.Text = DGVFolios.SelectedRows(0).Cells("ServerName").Value
            LblNMesero.Text = DGVFolios.SelectedRows(0).Cells("PrimaryServer").Value
            LblNCajero.Text = DGVFolios.SelectedRows(0).Cells("Cashier").Value
            LblSocio.Text = DGVFolios.SelectedRows(0).Cells("Client").Value
            LblTranfA.Text = DGVFolios.SelectedRows(0).Cells("TransferOrder").Value
            TxbPagos.Text = Pagos

            ' A count of zero is reported first. Otherwise a blank Tendered value marks the
            ' account as open, and any other value leaves the status empty.
            If CDbl(stTrans) = 0 Then
                LblSta.Text = "ESTA CUENTA NO TIENE TRANSACCIONES"
            Else

                If stT = " " Then
                    LblSta.Text = "CUENTA ABIERTA"
                End If

            End If

            ' In the F column, "F" shows as invoiced, "N" as marked, and anything else as not
            ' invoiced.
            If DGVFolios.SelectedRows(0).Cells("F").Value.ToString = "F" Then
                LblFact.Text = "FACTURADO"
            Else
                If DGVFolios.SelectedRows(0).Cells("F").Value.ToString = "N" Then
                    LblFact.Text = "MARCADO"
                Else
                    LblFact.Text = "NO FACTURADO"
                End If
            End If


            ' Keeps an open transaction pane in step with the newly shown account.
            If bolTrans Then : DGVTrans.DataSource = Nothing : MuestraTrans(strPointer) : End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fires on every selection change. bolDisplay blocks it during LoadDGV, and an empty selection
    ''' or a failing cell read leaves the panel as it was.
    ''' </summary>
    Private Sub DGVFolios_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGVFolios.SelectionChanged
        Dim stP As String
        Dim stT As String

        If bolDisplay Then
            If DGVFolios.SelectedRows.Count = 0 Then
                Exit Sub
            End If

            Try
                stP = DGVFolios.SelectedRows(0).Cells("Pointer").Value
                stT = DGVFolios.SelectedRows(0).Cells("Tendered").Value
                If Not IsDBNull(stP) Then : LoadCtaTrans(stP, stT) : End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Empties the detail fields; the pointer, paid, change and tips labels are left as they are
    ''' until LoadCtaTrans overwrites them.
    ''' </summary>
    Public Sub ClearLabels()
        LblFact.Text = String.Empty
        TxbCuenta.Text = String.Empty
        TxbHora.Text = String.Empty
        LblSubTotal.Text = String.Empty
        LblIva.Text = String.Empty
        LblTotal.Text = String.Empty
        LblTrans.Text = String.Empty
        LblFolio.Text = String.Empty
        LblMesero.Text = String.Empty
        LblNMesero.Text = String.Empty
        LblNCajero.Text = String.Empty
        LblSocio.Text = String.Empty
        LblTranfA.Text = String.Empty
        TxbPagos.Text = String.Empty
        LblSta.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Sets the F status of one account and returns 1 if a row was found, or 0 if none matched or
    ''' an error occurred; callers add these up to count marked folios. A blank folio makes the
    ''' lookup use Pointer instead. Status "N" is stored as a blank, which clears the mark.
    ''' </summary>
    Public Function MarcaFolio(ByVal stFolio As String, ByVal stStatus As String, ByVal stPointer As String) As Integer
        Dim a As Integer = 0
        Dim dtA() As DataRow

        If stStatus = "N" Then
            stStatus = " "
        End If

        Try
            If stFolio = "" Then
                ' LIKE with no wildcard matches the whole value, and only the first matching row
                ' is changed.
                dtA = dtMQueRecs.Select("Pointer like '" & stPointer & "'")
            Else
                dtA = dtMQueRecs.Select("Folio like '" & stFolio & "'")
            End If

            If dtA.Count > 0 Then
                dtA(0).Item("F") = stStatus
                ' The same status goes into the order text line, keeping listOrderQ in step with
                ' the table for the next save.
                MarcaOrderQue(dtA(0).Item("Pointer"), stStatus)
                a = 1

            End If


            If dtA.Count > 0 Then
                If dtA(0).Item("F") = "F" Then
                    LblFact.Text = "FACTURADO"

                    ' A marked pointer is added once to each shared list; unmarking removes it
                    ' from both.
                    If Not ListFoliosF.Contains(dtA(0).Item("Pointer")) Then
                        ListFoliosF.Add(dtA(0).Item("Pointer"))
                    End If

                    If Not ListDNT.Contains(dtA(0).Item("Pointer")) Then
                        ListDNT.Add(dtA(0).Item("Pointer"))
                    End If

                    ' Only the currently selected grid row is recolored. The bulk readers clear
                    ' the selection and call DGVColors afterwards to repaint every row.
                    If DGVFolios.SelectedRows.Count > 0 Then
                        For i = 0 To DGVFolios.SelectedRows(0).Cells.Count - 1
                            DGVFolios.SelectedRows(0).Cells(i).Style.BackColor = Color.LightSalmon
                        Next
                    End If


                Else
                    LblFact.Text = "NO FACTURADO"
                    ListDNT.Remove(dtA(0).Item("Pointer"))
                    If ListFoliosF.Contains(dtA(0).Item("Pointer")) Then
                        ListFoliosF.Remove(dtA(0).Item("Pointer"))
                    End If
                    If DGVFolios.SelectedRows.Count > 0 Then
                        For i = 0 To DGVFolios.SelectedRows(0).Cells.Count - 1
                            DGVFolios.SelectedRows(0).Cells(i).Style.BackColor = DGVFolios.AlternatingRowsDefaultCellStyle.BackColor
                        Next
                    End If

                End If

            End If
        Catch ex As Exception
            a = 0
        End Try
        Return a
    End Function

    ''' <summary>
    ''' Lets through only digits, Backspace and Enter. On Enter the account number is zero-padded to
    ''' six digits, so "42" becomes "000042".
    ''' </summary>
    Private Sub TxbCuenta_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxbCuenta.KeyPress

        If Not IsNumeric(e.KeyChar) And e.KeyChar <> ControlChars.Back And e.KeyChar <> ControlChars.Cr Then
            e.Handled = True
            Exit Sub
        End If

        ' Handle Enter key pressed
        If e.KeyChar = ControlChars.Cr Then
            TxbCuenta.Text = TxbCuenta.Text.PadLeft(6, "0")
        Else
            Exit Sub
        End If

    End Sub

    Private Sub BtnLeeFolios_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeeFolios.Click
        LeeFoliosTxt()
    End Sub

    ''' <summary>
    ''' Marks as invoiced every folio found in C:\Pos\Folios.Txt, a file of fixed-length binary
    ''' records, and reports how many matched. Nothing happens if the file is absent.
    ''' </summary>
    Public Sub LeeFoliosTxt()

        Dim TextoEnHex As String
        Dim InicioX As Integer
        Dim stCadena() As String
        Dim bloque As Integer = 38
        Dim chr As Integer
        Dim ciclos As Integer
        Dim intFolios As Integer = 0

        If File.Exists("C:\Pos\Folios.Txt") Then
            Try
                ' Each byte becomes two hex characters, so a 19-byte record takes 38 characters,
                ' which is the block size.
                TextoEnHex = String.Join("", System.IO.File.ReadAllBytes("C:\Pos\Folios.Txt").Select(Function(b) b.ToString("X2")).ToArray())
                ' The array holds one slot per block. A 76-byte file gives 152 characters, and
                ' (152-1)\38 = 3 gives indexes 0 to 3; the loop then starts blocks at 1, 39, 77
                ' and 115. A trailing partial record makes Substring throw, so the read ends in
                ' the error message before any folio is marked.
                ReDim stCadena((Len(TextoEnHex) - 1) \ bloque)
                For chr = 1 To Len(TextoEnHex) Step bloque
                    stCadena(ciclos) = TextoEnHex.Substring(chr - 1, bloque)
                    ciclos = ciclos + 1
                Next

                For InicioX = 0 To stCadena.Count - 1
                    ' Hex characters 4 to 15 of each record (bytes 2 to 7) are turned into text by
                    ' HexToStr and used as the folio.
                    stCadena(InicioX) = HexToStr(stCadena(InicioX).Substring(4, 12))
                Next

                For Each s As String In stCadena
                    ' The lookup goes by folio, because the pointer argument is blank.
                    intFolios = intFolios + MarcaFolio(s, "F", "")
                Next

                DGVFolios.ClearSelection()
                FormatoDgv(DGVFolios, Color.GreenYellow, 0, True)

                DGVColors()
                ClearLabels()
                MsgBox(CStr(intFolios) & " Folios Marcados!")

            Catch ex As Exception
                MsgBox("Error al leer Archivo Folios.Txt - " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes a status character into the account's order line. Lines sit in listOrderQ in Pointer
    ''' order, so Pointer "12" is index 11. Character 44 (zero-based) becomes "5" for F and a blank
    ''' for any other status.
    ''' </summary>
    Public Sub MarcaOrderQue(ByVal strPointer As String, ByVal stStatus As String)
        Dim ix As Integer
        Dim stF As String = " "

        Select Case stStatus
            Case "F"
                stF = "5"
            Case "N"
                stF = " "
        End Select
        ix = CDbl(strPointer) - 1
        ' Remove followed by Insert keeps the line length unchanged; a line shorter than 45
        ' characters makes Remove throw.
        listOrderQ(ix) = listOrderQ(ix).Remove(44, 1).Insert(44, stF)
    End Sub

    ''' <summary>
    ''' Hands copies of both tables to NotasQuev3, so that form works on its own data. Show is not
    ''' modal, so mBolReadQue is False only while the form is created and shown.
    ''' </summary>
    Private Sub BtnOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOrder.Click
        mBolReadQue = False
        dtOrderTransactions = dtMQueTran.Copy
        dtOrderRecs = dtMQueRecs.Copy

        Dim frm As New NotasQuev3
        frm.Show()
        mBolReadQue = True
    End Sub

    Public Sub CalculaTotalesCobro()

        For Each dr As DataRow In dtMQueRecs.Rows
            dr.Item("Total") = dr.Item("Subtotal") + dr.Item("Iva")
        Next
    End Sub

    ''' <summary>
    ''' Builds the transaction pane for one account: all its rows ordered by Pointer, then TOTAL and
    ''' CAMBIO summary rows, each colored by the kind of row.
    ''' </summary>
    Public Sub MuestraTrans(ByVal stPointer As String)

        Dim st As String
        Dim dr() As DataRow



        ' All the account's rows are listed, payment (Plu 9...) and voided rows too.
        st = "LastTransPointer = '" & stPointer & "'"

        dr = dtMQueTran.Select(st, "Pointer")

        DGVTrans.DataSource = Nothing

        ' Clone copies only the schema, so the pane gets its own table and the summary rows never
        ' reach dtMQueTran.
        Dim dt As DataTable = dtMQueTran.Clone()

        For Each dRow As DataRow In dr
            dt.ImportRow(dRow)
        Next

        Dim res As Object
        Dim stot As Decimal
        Dim qty As Decimal
        Dim chng As Decimal

        ' The sums cover items only, leaving out voids and payments. Compute returns DBNull when
        ' no row matches, and that is treated as zero.
        res = dt.Compute("Sum(Amount)", "Void not like 'V' and PLU not like '9%'")
        If IsDBNull(res) Then
            stot = 0D
        Else
            stot = CDec(res)
        End If

        res = dt.Compute("Sum(Quantity)", "Void not like 'V' and PLU not like '9%'")
        If IsDBNull(res) Then
            qty = 0D
        Else
            qty = CDec(res)
        End If


        ' The change amount comes from the selected folio row, not from the transactions.
        res = DGVFolios.SelectedRows(0).Cells("Change").Value
        If IsDBNull(res) Then
            chng = 0D
        Else
            chng = CDec(res)
        End If

        ' Summary rows are added only when the item amount is nonzero, so an account with only
        ' voids or payments shows no totals.
        If Not stot = 0 Then

            Dim NewRow As DataRow = dt.NewRow()
            NewRow.Item("ModDesc") = "========TOTAL========"
            NewRow.Item("Quantity") = qty
            NewRow.Item("Amount") = stot
            dt.Rows.Add(NewRow)
            NewRow = dt.NewRow()
            NewRow.Item("ModDesc") = " =======CAMBIO======"
            NewRow.Item("Quantity") = 1
            NewRow.Item("Amount") = chng
            dt.Rows.Add(NewRow)

        End If

        FormatoDgv(DGVTrans, Color.Cyan, 0, True)
        DGVTrans.DataSource = dt
        FormatoDgv(DGVTrans, Color.Cyan, 0, True)

        ' Every row is first painted cyan. Rows are then recolored by kind in priority order:
        ' voided yellow, payments green, TOTAL pink, CAMBIO gray.
        For i = 0 To DGVTrans.Rows.Count - 1
            For j = 0 To DGVTrans.Rows(i).Cells.Count - 1
                DGVTrans.Rows(i).Cells(j).Style.BackColor = Color.Cyan
            Next
        Next


        For i = 0 To DGVTrans.Rows.Count - 1
            ' The summary rows have DBNull in Void and Plu, whose ToString is empty, so they fall
            ' through to the ModDesc tests. The leading space in " =======CAMBIO" is what
            ' separates it from the TOTAL row.
            If DGVTrans.Rows(i).Cells("Void").Value.ToString = "V" Then
                For j = 0 To DGVTrans.Rows(i).Cells.Count - 1
                    DGVTrans.Rows(i).Cells(j).Style.BackColor = Color.Yellow
                Next
            Else
                If DGVTrans.Rows(i).Cells("Plu").Value.ToString.StartsWith("9") Then
                    For j = 0 To DGVTrans.Rows(i).Cells.Count - 1
                        DGVTrans.Rows(i).Cells(j).Style.BackColor = Color.LightGreen
                    Next
                Else
                    If DGVTrans.Rows(i).Cells("ModDesc").Value.ToString.StartsWith("==") Then
                        For j = 0 To DGVTrans.Rows(i).Cells.Count - 1
                            DGVTrans.Rows(i).Cells(j).Style.BackColor = Color.Pink
                        Next
                    Else
                        If DGVTrans.Rows(i).Cells("ModDesc").Value.ToString.StartsWith(" =") Then
                            For j = 0 To DGVTrans.Rows(i).Cells.Count - 1
                                DGVTrans.Rows(i).Cells(j).Style.BackColor = Color.LightGray
                            Next
                        End If
                    End If
                End If
            End If

        Next

        DGVTrans.ColumnHeadersVisible = False
        DGVTrans.Visible = True

    End Sub

    ''' <summary>
    ''' A header-click sort reorders the rows, so formatting and colors are applied again.
    ''' </summary>
    Private Sub DGVFolios_Sorted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DGVFolios.Sorted
        FormatoDgv(DGVFolios, Color.GreenYellow, 0, True)
        DGVColors()
    End Sub

    ''' <summary>
    ''' Progress is counted in lines, so the maximum is the number of order lines. The button stays
    ''' disabled until RunWorkerCompleted.
    ''' </summary>
    Private Sub BtnGrabaOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGrabaOrder.Click
        BtnGrabaOrder.Enabled = False
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = listOrderQ.Count

        BGWGrabar.WorkerReportsProgress = True
        BGWGrabar.WorkerSupportsCancellation = True
        BGWGrabar.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Runs on the worker thread: copies listOrderQ, backs up the order file, then overwrites the
    ''' file line by line.
    ''' </summary>
    Private Sub BGWGrabar_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BGWGrabar.DoWork
        Dim errYes As Boolean = False
        Dim counter As Integer

        ListOrderTemp.Clear()
        ' The blank list has the same length, and each slot is replaced by the matching order
        ' line, so ListOrderTemp ends as a copy of listOrderQ.
        ListOrderTemp = GetListOrderBlank(listOrderQ.Count)

        For i = 0 To listOrderQ.Count - 1
            ListOrderTemp.RemoveAt(i)
            ListOrderTemp.Insert(i, listOrderQ(i))
        Next

        Dim sourceFolder As String = System.IO.Path.GetDirectoryName(mStrOrdSourceFile)
        Dim sourceFileName As String = System.IO.Path.GetFileNameWithoutExtension(mStrOrdSourceFile)
        Dim sourceFileExt As String = System.IO.Path.GetExtension(mStrOrdSourceFile)
        ' The backup sits next to the source with _FQ before the extension, so Order.txt becomes
        ' Order_FQ.txt; an existing backup is overwritten.
        mStrOrdSourceBKFile = System.IO.Path.Combine(sourceFolder, sourceFileName & "_FQ" & sourceFileExt)

        'Respaldar Archivo Order
        Try
            File.Copy(mStrOrdSourceFile, mStrOrdSourceBKFile, True)
        Catch ex As Exception
            MsgBox("Error al Respaldar archivo " & mStrOrdSourceFile & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            errYes = True
        End Try

        ' reset worker progress counter
        counter = 0

        ' The order file is rewritten only if the backup succeeded.
        If errYes = False Then
            Try
                ' file in which you are going to write
                Using SW As New StreamWriter(mStrOrdSourceFile, False, System.Text.Encoding.Default)

                    For Each stOrder As String In ListOrderTemp
                        SW.WriteLine(stOrder)
                        ' update worker progress to current counter value
                        counter = counter + 1
                        ' The raw line count is reported rather than a percentage, which matches
                        ' the bar's Maximum of one step per line.
                        BGWGrabar.ReportProgress(counter)
                    Next

                    SW.Close()
                End Using

            Catch ex As Exception
                MsgBox("Error al Grabar Archivo " & mStrOrdSourceFile & vbCrLf & ex.Message(), MsgBoxStyle.Exclamation)
            End Try

        End If

    End Sub

    Private Sub BGWGrabar_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BGWGrabar.ProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
    End Sub


    Private Sub BGWGrabar_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BGWGrabar.RunWorkerCompleted
        BtnGrabaOrder.Enabled = True
    End Sub

    ''' <summary>
    ''' Paints every grid row from its F and A columns, with F taking precedence: F "F" is salmon,
    ''' "T" or "P" sky blue, then A "1" light yellow, A "2" lemon chiffon, and all others
    ''' green-yellow. It runs after sorting and filtering so colors follow the rows shown.
    ''' </summary>
    Public Sub DGVColors()

        For i = 0 To DGVFolios.Rows.Count - 1

            If DGVFolios.Rows(i).Cells("F").Value.ToString = "F" Then
                For j = 0 To DGVFolios.Rows(i).Cells.Count - 1
                    DGVFolios.Rows(i).Cells(j).Style.BackColor = Color.LightSalmon
                Next
            ElseIf DGVFolios.Rows(i).Cells("F").Value.ToString = "T" Then
                For j = 0 To DGVFolios.Rows(i).Cells.Count - 1
                    DGVFolios.Rows(i).Cells(j).Style.BackColor = Color.SkyBlue
                Next
            ElseIf DGVFolios.Rows(i).Cells("F").Value.ToString = "P" Then
                For j = 0 To DGVFolios.Rows(i).Cells.Count - 1
                    DGVFolios.Rows(i).Cells(j).Style.BackColor = Color.SkyBlue
                Next
            ElseIf DGVFolios.Rows(i).Cells("A").Value.ToString = "1" Then
                For j = 0 To DGVFolios.Rows(i).Cells.Count - 1
                    DGVFolios.Rows(i).Cells(j).Style.BackColor = Color.LightYellow
                Next
            ElseIf DGVFolios.Rows(i).Cells("A").Value.ToString = "2" Then
                For j = 0 To DGVFolios.Rows(i).Cells.Count - 1
                    DGVFolios.Rows(i).Cells(j).Style.BackColor = Color.LemonChiffon
                Next
            Else
                For j = 0 To DGVFolios.Rows(i).Cells.Count - 1
                    DGVFolios.Rows(i).Cells(j).Style.BackColor = Color.GreenYellow
                Next
            End If
        Next
    End Sub


    Private Sub BtnLeeBD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeeBD.Click
        LeeFoliosBD()
    End Sub

    ''' <summary>
    ''' Marks as invoiced each note folio that the invoicing database lists for a chosen date range,
    ''' then repaints and reports the count. FrmDates is shown modally first, and the query reads
    ''' mFecInicial and mFecFinal after it closes.
    ''' </summary>
    Public Sub LeeFoliosBD()
        Dim ListFacFolios As New List(Of String)
        Dim intFolios As Integer = 0

        Dim frm As New FrmDates
        frm.ShowDialog()

        ListFacFolios = GetSQLFolios(mStrSQLSvr, mStrLicSierra, mFecInicial, mFecFinal)

        For Each stFolioNota As String In ListFacFolios

            intFolios = intFolios + MarcaFolio(stFolioNota, "F", "")
        Next

        DGVFolios.ClearSelection()
        FormatoDgv(DGVFolios, Color.GreenYellow, 0, True)

        DGVColors()

        ClearLabels()
        MsgBox(CStr(intFolios) & " Folios Marcados!")

    End Sub

    ''' <summary>
    ''' Returns the FolioNota values of invoices with status 1 dated between the two dates, sorted
    ''' ascending, leaving out folio "0". The database name joins the license and the first four
    ''' characters of mFecInicial, so license X with "2024..." gives BDRfc_X_2024. On any error a
    ''' message is shown, and the list built so far, usually empty, is returned.
    ''' </summary>
    Public Function GetSQLFolios(ByVal stServer As String, ByVal stLic As String, ByVal stInicial As String, ByVal stFinal As String) As List(Of String)

        Dim dr As DataRow
        Dim stC As String
        Dim dt As New DataTable
        Dim cn As New SqlConnection("Server=" & stServer & ";uid=" & mStrSQLUsr & ";pwd=" & mStrSQLPwd & ";database=BDRfc_" & stLic & "_" & mFecInicial.Substring(0, 4))
        Dim ListFacFolios As New List(Of String)

        Try

            cn.Open()
            stC = "SELECT RfcFacturas_FolioNota FROM RfcFacturas Where RfcFacturas_StatusFac like '1'"
            stC = "SELECT RfcFacturas_FolioNota AS FolioNota, RfcFacturas_Factura AS FolioFactura FROM RfcFacturas WHERE RfcFacturas_Fecha BETWEEN @FecInicial AND @FecFinal AND RfcFacturas_StatusFac LIKE '1'  AND RfcFacturas_FolioNota NOT LIKE '0' ORDER BY FolioNota Asc"
            dtSKUdb = New DataTable
            Dim data As New SqlDataAdapter(stC, cn)
            data.SelectCommand.Parameters.AddWithValue("@FecInicial", mFecInicial)
            data.SelectCommand.Parameters.AddWithValue("@FecFinal", mFecFinal)
            data.Fill(dt)

            cn.Close()

            For Each dr In dt.Rows
                ListFacFolios.Add(dr.Item("FolioNota"))
            Next

        Catch ex As Exception
            MsgBox("Error al leer BDRfc" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' The connection is closed and disposed on both the success and error paths.
            cn.Close()
            cn.Dispose()
        End Try

        Return ListFacFolios
    End Function

    Private Sub CboFiltro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboFiltro.SelectedIndexChanged
        FiltroCuentas(CboFiltro.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Index 0 shows all rows, 1 rows with F "F", 2 rows with F "T", and 3 rows with A "1" or F
    ''' "P". LIKE without wildcards compares the whole value, and any other index leaves the filter
    ''' as it was.
    ''' </summary>
    Public Sub FiltroCuentas(ByVal intF As Integer)

        Select Case intF
            Case 0
                bsQueRecs.Filter = Nothing
            Case 1
                bsQueRecs.Filter = "F like 'F'"
            Case 2
                bsQueRecs.Filter = "F like 'T'"
            Case 3
                bsQueRecs.Filter = "A like '1' or F like 'P'"
        End Select

        DGVColors()
    End Sub

End Class
