' Stand-in de SQL Server para LanviTix en esta maquina: no es SQL Server. Escucha en 127.0.0.1 y
' habla lo que SqlClient de Mono necesita de TDS 7.4 (pre-login sin cifrado, login, lotes SQL y
' RPC a sp_executesql con sus parametros). Cada base es un archivo SQLite creado al arrancar desde
' <base>.sql; cada consulta se pasa a SQLite tal cual, con sus parametros.
' Uso: mono SqlStandIn.exe <puerto> <carpeta con los .sql>
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Mono.Data.Sqlite

Module SqlStandIn
    Private Const TamPaquete As Integer = 4096
    Private ReadOnly Collation() As Byte = {&H9, &H4, &HD0, &H0, &H34} ' SQL_Latin1_General_CP1_CI_AS
    Private ReadOnly bases As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Sub Main(ByVal args() As String)
        Dim puerto As Integer = If(args.Length > 0, CInt(args(0)), 14330)
        Dim carpeta As String = If(args.Length > 1, args(1), ".")
        Dim datos As String = Path.Combine(Path.GetTempPath(), "SqlStandIn-" & puerto)
        Directory.CreateDirectory(datos)

        bases("master") = Path.Combine(datos, "master.db")
        For Each stSql As String In Directory.GetFiles(carpeta, "*.sql")
            Dim stDb As String = Path.Combine(datos, Path.GetFileNameWithoutExtension(stSql) & ".db")
            File.Delete(stDb)
            Using cn As SqliteConnection = Abre(stDb), cm As New SqliteCommand(File.ReadAllText(stSql), cn)
                cm.ExecuteNonQuery()
            End Using
            bases(Path.GetFileNameWithoutExtension(stSql)) = stDb
        Next

        Dim listener As New TcpListener(IPAddress.Loopback, puerto)
        listener.Start()
        Console.WriteLine("SqlStandIn en 127.0.0.1," & puerto & ": " & String.Join(", ", bases.Keys))
        Do
            Dim cliente As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Atiende(cliente))
            t.IsBackground = True
            t.Start()
        Loop
    End Sub

    Private Function Abre(ByVal stDb As String) As SqliteConnection
        Dim cn As New SqliteConnection("Data Source=" & stDb & ";Version=3")
        cn.Open()
        Return cn
    End Function

    Private Sub Atiende(ByVal cliente As TcpClient)
        Dim cn As SqliteConnection = Nothing
        Try
            Using cliente
                Dim s As NetworkStream = cliente.GetStream()
                Do
                    Dim tipo As Byte
                    Dim msg() As Byte = LeeMensaje(s, tipo)
                    If msg Is Nothing Then Exit Do
                    Select Case tipo
                        Case &H12 ' PRELOGIN
                            Envia(s, Prelogin())
                        Case &H10 ' LOGIN7
                            cn = Login(s, msg)
                            If cn Is Nothing Then Exit Do
                        Case &H1 ' SQL batch
                            Envia(s, Ejecuta(cn, Ucs2(msg, Encabezados(msg), msg.Length - Encabezados(msg)), Nothing, False))
                        Case &H3 ' RPC
                            Envia(s, Rpc(cn, msg))
                        Case Else
                            Envia(s, ErrorTds(50000, "Tipo de mensaje TDS no soportado: " & tipo, False))
                    End Select
                Loop
            End Using
        Catch ex As IOException
        Finally
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Sub

#Region "Paquetes"
    Private Function LeeMensaje(ByVal s As Stream, ByRef tipo As Byte) As Byte()
        Dim msg As New MemoryStream
        Do
            Dim enc() As Byte = LeeBytes(s, 8)
            If enc Is Nothing Then Return Nothing
            tipo = enc(0)
            Dim datos() As Byte = LeeBytes(s, (enc(2) * 256 + enc(3)) - 8)
            If datos Is Nothing Then Return Nothing
            msg.Write(datos, 0, datos.Length)
            If (enc(1) And 1) = 1 Then Return msg.ToArray()
        Loop
    End Function

    Private Function LeeBytes(ByVal s As Stream, ByVal n As Integer) As Byte()
        Dim buf(n - 1) As Byte
        Dim leidos As Integer = 0
        While leidos < n
            Dim r As Integer = s.Read(buf, leidos, n - leidos)
            If r = 0 Then Return Nothing
            leidos += r
        End While
        Return buf
    End Function

    ' Respuesta tabular (tipo 4), en paquetes de TamPaquete bytes.
    Private Sub Envia(ByVal s As Stream, ByVal datos() As Byte)
        Dim pos As Integer = 0
        Dim id As Byte = 1
        Do
            Dim n As Integer = Math.Min(TamPaquete - 8, datos.Length - pos)
            Dim ultimo As Boolean = pos + n >= datos.Length
            Dim paquete(n + 7) As Byte
            paquete(0) = 4
            paquete(1) = If(ultimo, CByte(1), CByte(0))
            paquete(2) = CByte((n + 8) >> 8)
            paquete(3) = CByte((n + 8) And &HFF)
            ' Header bytes 4-5 stay zero, unlike SQL Server, which puts the session id there.
            paquete(6) = id
            Array.Copy(datos, pos, paquete, 8, n)
            s.Write(paquete, 0, paquete.Length)
            pos += n
            id = CByte((id + 1) Mod 256)
            If ultimo Then Exit Do
        Loop
    End Sub
#End Region

#Region "Login"
    Private Function Prelogin() As Byte()
        ' VERSION, ENCRYPTION = 2 (no soportado: sin TLS), INSTOPT, MARS = 0
        Dim opciones()() As Byte = {New Byte() {15, 0, 7, &HD0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0}}
        Dim tokens() As Byte = {0, 1, 2, 4}
        Dim ms As New MemoryStream
        Dim offset As Integer = tokens.Length * 5 + 1
        For i = 0 To tokens.Length - 1
            ms.Write({tokens(i), CByte(offset >> 8), CByte(offset And &HFF), 0, CByte(opciones(i).Length)}, 0, 5)
            offset += opciones(i).Length
        Next
        ms.WriteByte(&HFF)
        For Each op As Byte() In opciones
            ms.Write(op, 0, op.Length)
        Next
        Return ms.ToArray()
    End Function

    Private Function Login(ByVal s As Stream, ByVal msg() As Byte) As SqliteConnection
        ' Only the database name is read from the login message; user name and password are
        ' ignored and any credentials are accepted, unlike SQL Server, which checks them.
        Dim stBase As String = Ucs2(msg, BitConverter.ToUInt16(msg, 68), BitConverter.ToUInt16(msg, 70) * 2)
        If stBase = String.Empty Then stBase = "master"
        If Not bases.ContainsKey(stBase) Then
            Envia(s, ErrorTds(4060, "Cannot open database """ & stBase & """ requested by the login. The login failed.", False, 11))
            Return Nothing
        End If

        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        Token(w, &HE3, Sub(t)
                           t.Write(CByte(1)) : BVarchar(t, stBase) : BVarchar(t, "master")
                       End Sub)
        Token(w, &HE3, Sub(t)
                           t.Write(CByte(7)) : t.Write(CByte(Collation.Length)) : t.Write(Collation) : t.Write(CByte(0))
                       End Sub)
        Token(w, &HE3, Sub(t)
                           t.Write(CByte(4)) : BVarchar(t, TamPaquete.ToString) : BVarchar(t, TamPaquete.ToString)
                       End Sub)
        Token(w, &HAD, Sub(t)
                           t.Write(CByte(1)) : t.Write(New Byte() {&H74, 0, 0, 4}) : BVarchar(t, "SqlStandIn") : t.Write(New Byte() {15, 0, 7, &HD0})
                       End Sub)
        Done(w, &HFD, 0, 0)
        Envia(s, ms.ToArray())
        Return Abre(bases(stBase))
    End Function
#End Region

#Region "Consultas"
    ' RPC: solo sp_executesql (ProcID 10): @stmt, @params y luego los parametros con nombre.
    Private Function Rpc(ByVal cn As SqliteConnection, ByVal msg() As Byte) As Byte()
        Dim pos As Integer = Encabezados(msg)
        Dim largo As Integer = BitConverter.ToUInt16(msg, pos)
        Dim stProc As String
        If largo = &HFFFF Then
            stProc = If(BitConverter.ToUInt16(msg, pos + 2) = 10, "sp_executesql", "ProcID " & BitConverter.ToUInt16(msg, pos + 2))
            pos += 4
        Else
            stProc = Ucs2(msg, pos + 2, largo * 2)
            pos += 2 + largo * 2
        End If
        If Not stProc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Return ErrorTds(2812, "Could not find stored procedure '" & stProc & "'.", True)
        End If
        pos += 2 ' opciones

        Dim nombres As New List(Of String)
        Dim valores As New List(Of Object)
        While pos < msg.Length
            Dim stNombre As String = Ucs2(msg, pos + 1, msg(pos) * 2)
            pos += 1 + msg(pos) * 2 + 1 ' nombre y estado
            nombres.Add(stNombre)
            valores.Add(LeeValor(msg, pos))
        End While

        Dim parametros As New List(Of SqliteParameter)
        For i = 2 To nombres.Count - 1
            parametros.Add(New SqliteParameter(nombres(i), valores(i)))
        Next
        Return Ejecuta(cn, CStr(valores(0)), parametros, True)
    End Function

    Private Function LeeValor(ByVal msg() As Byte, ByRef pos As Integer) As Object
        Dim tipo As Byte = msg(pos)
        Select Case tipo
            Case &HE7, &HA7, &HEF, &HAF ' NVARCHAR, VARCHAR, NCHAR, CHAR
                Dim maximo As Integer = BitConverter.ToUInt16(msg, pos + 1)
                pos += 8
                Dim datos As New MemoryStream
                If maximo = &HFFFF Then ' PLP: largo total y trozos hasta uno de largo 0
                    Dim total As ULong = BitConverter.ToUInt64(msg, pos)
                    pos += 8
                    If total = ULong.MaxValue Then Return DBNull.Value
                    Do
                        Dim n As Integer = BitConverter.ToInt32(msg, pos)
                        datos.Write(msg, pos + 4, n)
                        pos += 4 + n
                        If n = 0 Then Exit Do
                    Loop
                Else
                    Dim n As Integer = BitConverter.ToUInt16(msg, pos)
                    pos += 2
                    If n = &HFFFF Then Return DBNull.Value
                    datos.Write(msg, pos, n)
                    pos += n
                End If
                Return If(tipo = &HE7 OrElse tipo = &HEF, Encoding.Unicode.GetString(datos.ToArray()), Encoding.Default.GetString(datos.ToArray()))
            Case &H26 ' INTN
                Dim n As Integer = msg(pos + 2)
                pos += 3 + n
                Select Case n
                    Case 0 : Return DBNull.Value
                    Case 1 : Return CLng(msg(pos - 1))
                    Case 2 : Return CLng(BitConverter.ToInt16(msg, pos - 2))
                    Case 4 : Return CLng(BitConverter.ToInt32(msg, pos - 4))
                    Case Else : Return BitConverter.ToInt64(msg, pos - 8)
                End Select
            Case Else
                ' Only character and integer parameters are decoded; decimal, date, bit and other
                ' types raise NotSupportedException, while SQL Server accepts them.
                Throw New NotSupportedException("Tipo de parametro TDS no soportado: " & tipo)
        End Select
    End Function

    ' Corre el SQL en SQLite y arma la respuesta: cada resultado como columnas NVARCHAR.
    Private Function Ejecuta(ByVal cn As SqliteConnection, ByVal stSql As String, ByVal parametros As List(Of SqliteParameter), ByVal bolRpc As Boolean) As Byte()
        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        Dim tokenDone As Byte = If(bolRpc, CByte(&HFF), CByte(&HFD))
        Try
            Using cm As New SqliteCommand(stSql, cn)
                If parametros IsNot Nothing Then cm.Parameters.AddRange(parametros.ToArray())
                Using rd As SqliteDataReader = cm.ExecuteReader()
                    Do
                        If rd.FieldCount > 0 Then
                            Dim filas As Long = 0
                            w.Write(CByte(&H81))
                            w.Write(CUShort(rd.FieldCount))
                            For i = 0 To rd.FieldCount - 1
                                ' The declared type is the same whatever SQLite returns, so a
                                ' client reading a number or date column gets a string, unlike SQL
                                ' Server, which sends each column in its own type.
                                w.Write(0UI) : w.Write(CUShort(1)) : w.Write(CByte(&HE7)) : w.Write(CUShort(8000)) : w.Write(Collation)
                                BVarchar(w, rd.GetName(i))
                            Next
                            While rd.Read()
                                w.Write(CByte(&HD1))
                                For i = 0 To rd.FieldCount - 1
                                    Dim v As Object = rd.GetValue(i)
                                    If IsDBNull(v) Then
                                        w.Write(UShort.MaxValue)
                                    Else
                                        If TypeOf v Is DateTime Then v = CDate(v).ToString("yyyy-MM-dd HH:mm:ss")
                                        Dim datos() As Byte = Encoding.Unicode.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture))
                                        w.Write(CUShort(datos.Length)) : w.Write(datos)
                                    End If
                                Next
                                filas += 1
                            End While
                            Done(w, tokenDone, &H11, filas)
                        End If
                    Loop While rd.NextResult()
                    Done(w, tokenDone, &H10, Math.Max(rd.RecordsAffected, 0))
                End Using
            End Using
        Catch ex As Exception
            Return ErrorTds(50000, ex.Message, bolRpc)
        End Try
        If bolRpc Then
            ' The return status is always 0, whereas SQL Server reports the procedure's own
            ' status.
            w.Write(CByte(&H79)) : w.Write(0)
            Done(w, &HFE, 0, 0)
        End If
        Return ms.ToArray()
    End Function

    Private Function ErrorTds(ByVal numero As Integer, ByVal stMsg As String, ByVal bolRpc As Boolean, Optional ByVal clase As Byte = 16) As Byte()
        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        Token(w, &HAA, Sub(t)
                           t.Write(numero) : t.Write(CByte(1)) : t.Write(clase)
                           t.Write(CUShort(stMsg.Length)) : t.Write(Encoding.Unicode.GetBytes(stMsg))
                           BVarchar(t, "SqlStandIn") : BVarchar(t, "") : t.Write(1)
                       End Sub)
        Done(w, If(bolRpc, CByte(&HFE), CByte(&HFD)), 2, 0)
        Return ms.ToArray()
    End Function
#End Region

#Region "Escritura TDS"
    ' Token de largo variable: tipo, largo USHORT y su contenido.
    Private Sub Token(ByVal w As BinaryWriter, ByVal tipo As Byte, ByVal contenido As Action(Of BinaryWriter))
        Dim ms As New MemoryStream
        contenido(New BinaryWriter(ms))
        w.Write(tipo) : w.Write(CUShort(ms.Length)) : w.Write(ms.ToArray())
    End Sub

    Private Sub Done(ByVal w As BinaryWriter, ByVal tipo As Byte, ByVal estado As UShort, ByVal filas As Long)
        w.Write(tipo) : w.Write(estado) : w.Write(CUShort(0)) : w.Write(filas)
    End Sub

    Private Sub BVarchar(ByVal w As BinaryWriter, ByVal st As String)
        w.Write(CByte(st.Length)) : w.Write(Encoding.Unicode.GetBytes(st))
    End Sub

    Private Function Ucs2(ByVal msg() As Byte, ByVal pos As Integer, ByVal largo As Integer) As String
        Return Encoding.Unicode.GetString(msg, pos, largo)
    End Function

    ' ALL_HEADERS (TDS 7.2+): su largo total va en el primer DWORD.
    Private Function Encabezados(ByVal msg() As Byte) As Integer
        Return BitConverter.ToInt32(msg, 0)
    End Function
#End Region
End Module
