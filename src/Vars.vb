Imports System.IO

Public Module Vars
    '------Datos de la Order abierta
    Public mBolRunAdj As Boolean = False ' Mientras se ajusta no se graba la Order desde Folios
    Public mBolReadQue As Boolean
    Public dtMQueRecs As DataTable = TablaQueRecs() ' Cuentas de la Order
    Public dtMQueTran As DataTable = TablaQueTran() ' Transacciones de la Order
    Public dtOrderRecs As DataTable ' Copias para NotasQuev3
    Public dtOrderTransactions As DataTable
    Public dtSKUdb As DataTable
    Public listOrderQ As New List(Of String) ' Lineas de la Order tal como estan en el archivo
    Public ListFoliosF As New List(Of String) ' Pointers de las cuentas Facturadas
    Public ListDNT As New List(Of String)
    Public mFechaOrder As String = String.Empty ' MMDDYY
    Public mStrOrdSourceFile As String = String.Empty
    Public mStrOrdSourceBKFile As String = String.Empty
    '------Settings
    Public mStrSQLSvr As String = String.Empty
    Public mStrLicSierra As String = String.Empty
    Public mStrSQLUsr As String = String.Empty
    Public mStrSQLPwd As String = String.Empty
    Public mFecInicial As String = String.Empty
    Public mFecFinal As String = String.Empty
    Public mPrnPort As String = String.Empty
    Public mPrnBaud As String = String.Empty
    Public mPrnData As String = String.Empty
    Public mPrnPari As String = String.Empty
    Public mPrnStop As String = String.Empty
    Public mPrnTCPIP As String = String.Empty
    Public mPrnTCPPort As String = String.Empty

    Public Sub PrepLists()
        ListFoliosF.Clear()
        ListDNT.Clear()
        For Each dr As DataRow In dtMQueRecs.Select("F = 'F'")
            ListFoliosF.Add(dr.Item("Pointer"))
            ListDNT.Add(dr.Item("Pointer"))
        Next
    End Sub

    Public Sub WriteLog(ByVal stTexto As String)
        Dim stLog As String = Path.Combine(Path.GetDirectoryName(GetType(Vars).Assembly.Location), "LanviTix.log")
        File.AppendAllText(stLog, Now.ToString("dd/MM/yyyy HH:mm:ss") & " " & stTexto & vbCrLf)
    End Sub
End Module
