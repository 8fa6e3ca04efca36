Imports System.IO
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Text
Imports Microsoft.Win32

''' <summary>
''' Reads the fixed-width Order file into the shared tables, writes its marks back, keeps registry
''' settings and drives one receipt printer whose open port is reused across calls.
''' </summary>
Public Module VarsSubsFuncs
    Private Const RegSettings As String = "Software\LanviTix"
    '------Impresora de Notas
    Private prnTipo As String = String.Empty ' COM, LPT o LAN
    ''' <summary>
    ''' PreparePort compares this joined string of all printer settings to decide whether the open
    ''' port can be reused.
    ''' </summary>
    Private prnAbierto As String = String.Empty ' Settings del puerto que sigue abierto
    Private prnSerial As SerialPort
    Private prnTcp As TcpClient
    Private prnStream As Stream

#Region "Order"
    ' Renglon 1: encabezado, fecha MMDDYY en columnas 40-45. Cada renglon siguiente es una
    ' cuenta ("C") o una transaccion ("T") de ancho fijo; README.md describe las columnas.
    Public Function LeeOrderQue(ByVal stFile As String) As Boolean
        Dim lineas() As String
        Dim stFecha As String
        ' The file is parsed into new tables, and the shared ones are replaced only after every
        ' line is read, so a failed read leaves the loaded order untouched.
        Dim dtRecs As DataTable = TablaQueRecs()
        Dim dtTran As DataTable = TablaQueTran()

        Try
            lineas = File.ReadAllLines(stFile, Encoding.Default)
            ' An empty file, or a first line shorter than 46 characters, throws here and the file
            ' is rejected.
            stFecha = lineas(0).Substring(40, 6)
            For i = 1 To lineas.Length - 1
                ' Padding to 95 lets the column-94 read succeed on short lines; a numeric field
                ' that falls in the padding is blank, so Num throws and rejects the file.
                Dim l As String = lineas(i).PadRight(95)
                ' The Pointer is the line's 1-based number: the second line (i = 1) gets "000002",
                ' and MarcaOrderQue subtracts one to reach listOrderQ(1).
                Dim stPointer As String = (i + 1).ToString("000000")
                Select Case l.Substring(0, 1)
                    Case "C"
                        ' Values follow TablaQueRecs' column order; Total starts at 0, and F is
                        ' "F" when character 44 is "5", the mark MarcaOrderQue writes.
                        dtRecs.Rows.Add(Campo(l, 1, 6), Campo(l, 7, 6), Campo(l, 13, 5), 0D, _
                                        If(l.Substring(44, 1) = "5", "F", " "), " ", Num(l, 18, 9), Num(l, 27, 8), _
                                        Num(l, 35, 9), Num(l, 45, 8), l.Substring(94, 1), Campo(l, 53, 3), Campo(l, 56, 12), _
                                        Campo(l, 68, 4), Campo(l, 72, 4), Campo(l, 76, 12), Campo(l, 88, 6), stPointer)
                    Case "T"
                        ' LastTransPointer is re-formatted to six digits so it equals an account's
                        ' Pointer text in filters: a trimmed "12" becomes "000012"; a non-numeric
                        ' value throws.
                        dtTran.Rows.Add(Campo(l, 7, 5), Num(l, 45, 6), Campo(l, 12, 20), Campo(l, 32, 12), _
                                        Num(l, 51, 10), Num(l, 61, 8), l.Substring(69, 1), stPointer, _
                                        CInt(Campo(l, 1, 6)).ToString("000000"))
                End Select
            Next
        Catch ex As Exception
            MsgBox("Error al leer Archivo " & stFile & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try

        ' New table objects replace the old ones, so anything still holding the old tables keeps
        ' seeing the previous order.
        listOrderQ = lineas.ToList()
        dtMQueRecs = dtRecs
        dtMQueTran = dtTran
        mFechaOrder = stFecha
        mStrOrdSourceFile = stFile
        PrepLists()
        Return True
    End Function

    Private Function Campo(ByVal l As String, ByVal ini As Integer, ByVal largo As Integer) As String
        ' ini is a 0-based index; a field reaching past the end of the line throws.
        Return l.Substring(ini, largo).Trim
    End Function

    Private Function Num(ByVal l As String, ByVal ini As Integer, ByVal largo As Integer) As Decimal
        ' Parsed with the invariant culture, so "." is the decimal point; a blank field throws.
        Return Decimal.Parse(Campo(l, ini, largo), Globalization.CultureInfo.InvariantCulture)
    End Function

    Friend Function TablaQueRecs() As DataTable
        Dim dt As New DataTable("QueRecs")
        For Each st As String In {"Folio", "Cuenta", "HoraC", "Total", "F", "A", "SubTotal", "Iva", "Credits", "Change", _
                                  "Tendered", "CurrentTrans", "ServerName", "PrimaryServer", "Cashier", "Client", "TransferOrder", "Pointer"}
            dt.Columns.Add(st, If({"Total", "SubTotal", "Iva", "Credits", "Change"}.Contains(st), GetType(Decimal), GetType(String)))
        Next
        Return dt
    End Function

    Friend Function TablaQueTran() As DataTable
        Dim dt As New DataTable("QueTran")
        For Each st As String In {"Plu", "Quantity", "ItemDesc", "ModDesc", "Amount", "Tip", "Void", "Pointer", "LastTransPointer"}
            dt.Columns.Add(st, If({"Quantity", "Amount", "Tip"}.Contains(st), GetType(Decimal), GetType(String)))
        Next
        Return dt
    End Function

    Public Function GetListOrderBlank(ByVal intLineas As Integer) As List(Of String)
        ' A count of zero gives an empty list; a negative count throws.
        Return Enumerable.Repeat(String.Empty, intLineas).ToList()
    End Function

    ' Al cerrar: si listOrderQ tiene marcas que el archivo Order no tiene, pregunta si se graban.
    Public Sub ChkSave()
        If mStrOrdSourceFile = String.Empty OrElse Not File.Exists(mStrOrdSourceFile) Then Exit Sub
        ' Reads with the same encoding LeeOrderQue used, so identical lines mean no mark is
        ' pending.
        If File.ReadAllLines(mStrOrdSourceFile, Encoding.Default).SequenceEqual(listOrderQ) Then Exit Sub

        If MsgBox("Hay Folios marcados que no estan grabados en " & mStrOrdSourceFile & vbCrLf & "Grabarlos?", _
                  MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            ' The backup sits next to the file with "_FQ" before the extension: Order1.que gives
            ' Order1_FQ.que, overwritten on each save.
            mStrOrdSourceBKFile = Path.Combine(Path.GetDirectoryName(mStrOrdSourceFile), _
                Path.GetFileNameWithoutExtension(mStrOrdSourceFile) & "_FQ" & Path.GetExtension(mStrOrdSourceFile))
            Try
                ' The copy runs first; if it fails, the catch skips the write and the file is left
                ' as it was.
                File.Copy(mStrOrdSourceFile, mStrOrdSourceBKFile, True)
                File.WriteAllLines(mStrOrdSourceFile, listOrderQ, Encoding.Default)
            Catch ex As Exception
                MsgBox("Error al Grabar Archivo " & mStrOrdSourceFile & vbCrLf & ex.Message(), MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub

    Public Sub CleanResources()
        CierraPuerto()
        ' Tables are cleared in place, unlike LeeOrderQue, which swaps in new ones, so grids bound
        ' to them show them empty.
        dtMQueRecs.Clear()
        dtMQueTran.Clear()
        If dtOrderRecs IsNot Nothing Then dtOrderRecs.Clear()
        If dtOrderTransactions IsNot Nothing Then dtOrderTransactions.Clear()
        listOrderQ.Clear()
        mStrOrdSourceFile = String.Empty
    End Sub
#End Region

#Region "Pantallas"
    Public Sub FormatoDgv(ByVal dgv As DataGridView, ByVal colorAlterno As Color, ByVal intFijas As Integer, ByVal bolSoloLectura As Boolean)
        dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgv.MultiSelect = False
        dgv.ReadOnly = bolSoloLectura
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.RowHeadersVisible = False
        dgv.AlternatingRowsDefaultCellStyle.BackColor = colorAlterno
        ' intFijas counts leftmost columns; freezing the last of them also freezes those to its
        ' left, and 0 freezes none.
        If intFijas > 0 Then dgv.Columns(intFijas - 1).Frozen = True
    End Sub

    ' Cada par de digitos hexadecimales es un caracter: "303030313233" da "000123".
    Public Function HexToStr(ByVal stHex As String) As String
        Dim sb As New StringBuilder
        ' A trailing odd character is skipped: with a length of 5, only the pairs at 0 and 2 are
        ' read.
        For i = 0 To stHex.Length - 2 Step 2
            sb.Append(Chr(Convert.ToInt32(stHex.Substring(i, 2), 16)))
        Next
        Return sb.ToString
    End Function
#End Region

#Region "Settings"
    Private Function LeeSetting(ByVal stNombre As String, Optional ByVal stDefault As String = "") As String
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(RegSettings)
            ' A missing key or a missing value gives stDefault.
            If key Is Nothing Then Return stDefault
            Return CStr(key.GetValue(stNombre, stDefault))
        End Using
    End Function

    Public Sub LeeSettings()
        mStrSQLSvr = LeeSetting("SQLSvr")
        mStrLicSierra = LeeSetting("LicSierra")
        mStrSQLUsr = LeeSetting("SQLUsr", "sa")
        mStrSQLPwd = LeeSetting("SQLPwd")
        LeeSettingsPrn()
    End Sub

    Public Sub LeeSettingsPrn()
        mPrnPort = LeeSetting("PrnPort")
        mPrnBaud = LeeSetting("PrnBaud")
        mPrnData = LeeSetting("PrnData")
        mPrnPari = LeeSetting("PrnPari")
        mPrnStop = LeeSetting("PrnStop")
        mPrnTCPIP = LeeSetting("PrnTCPIP")
        mPrnTCPPort = LeeSetting("PrnTCPPort")
    End Sub

    Public Sub GuardaSettingsPrn()
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(RegSettings)
            key.SetValue("PrnPort", mPrnPort)
            key.SetValue("PrnBaud", mPrnBaud)
            key.SetValue("PrnData", mPrnData)
            key.SetValue("PrnPari", mPrnPari)
            key.SetValue("PrnStop", mPrnStop)
            key.SetValue("PrnTCPIP", mPrnTCPIP)
            key.SetValue("PrnTCPPort", mPrnTCPPort)
        End Using
    End Sub
#End Region

#Region "Impresora"
    Public Sub DefinePuerto()
        ' The first three characters pick the printer kind, e.g. "COM3" gives "COM"; a value not
        ' starting with COM, LPT or LAN falls to Case Else in PreparePort.
        prnTipo = Left(mPrnPort, 3)
    End Sub

    ' Abre el puerto que DefinePuerto eligio; uno ya abierto con los mismos settings se reutiliza.
    Public Function PreparePort() As Boolean
        Dim stSettings As String = String.Join("|", mPrnPort, mPrnBaud, mPrnData, mPrnPari, mPrnStop, mPrnTCPIP, mPrnTCPPort)
        ' The port is reused only while it is still open and no setting has changed since it was
        ' opened.
        If prnStream IsNot Nothing AndAlso prnAbierto = stSettings Then Return True
        CierraPuerto()

        Try
            Select Case prnTipo
                Case "COM"
                    ' Parity and StopBits are parsed by enum name, such as "None" or "One"; a
                    ' blank or bad value makes a conversion throw, and the catch reports it.
                    prnSerial = New SerialPort(mPrnPort, CInt(mPrnBaud), [Enum].Parse(GetType(Parity), mPrnPari), _
                                               CInt(mPrnData), [Enum].Parse(GetType(StopBits), mPrnStop))
                    prnSerial.Open()
                    prnStream = prnSerial.BaseStream
                Case "LPT"
                    ' For LPT, mPrnPort is opened as a path and appended to.
                    prnStream = New FileStream(mPrnPort, FileMode.Append, FileAccess.Write)
                Case "LAN"
                    prnTcp = New TcpClient(mPrnTCPIP, CInt(mPrnTCPPort))
                    prnStream = prnTcp.GetStream()
                Case Else
                    MsgBox("No hay impresora configurada", MsgBoxStyle.Exclamation)
                    Return False
            End Select
        Catch ex As Exception
            MsgBox("Error al abrir la impresora " & mPrnPort & " " & mPrnTCPIP & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            ' Releases anything opened before the failure, such as a SerialPort whose Open threw.
            CierraPuerto()
            Return False
        End Try
        ' Recorded only after a successful open, so a failure forces a new attempt on the next
        ' call.
        prnAbierto = stSettings
        Return True
    End Function

    Private Sub CierraPuerto()
        If prnStream IsNot Nothing Then prnStream.Close()
        If prnSerial IsNot Nothing Then prnSerial.Close()
        If prnTcp IsNot Nothing Then prnTcp.Close()
        ' With prnStream back to Nothing, the next PreparePort reopens even if prnAbierto still
        ' matches.
        prnStream = Nothing
        prnSerial = Nothing
        prnTcp = Nothing
    End Sub

    Private Sub Escribe(ByVal bytes() As Byte)
        ' Needs a successful PreparePort first; every write, alignment and cut commands included,
        ' is flushed at once.
        prnStream.Write(bytes, 0, bytes.Length)
        prnStream.Flush()
    End Sub

    Public Sub Print(ByVal stLinea As String)
        ' Characters outside ASCII, such as accented letters, are sent as "?"; each line ends with
        ' LF only.
        Escribe(Encoding.ASCII.GetBytes(stLinea & vbLf))
    End Sub

    ' Comandos ESC/POS: ESC a n alinea, GS V 65 n avanza n lineas y corta.
    Public Sub Izquierda()
        Escribe({27, 97, 0})
    End Sub

    Public Sub Centro()
        Escribe({27, 97, 1})
    End Sub

    Public Sub Derecha()
        Escribe({27, 97, 2})
    End Sub

    Public Sub Corte()
        Escribe({29, 86, 65, 3})
    End Sub
#End Region
End Module
