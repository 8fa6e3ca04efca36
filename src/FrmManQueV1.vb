Imports System.ComponentModel
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Data.SQLite

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmManQueV1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Left uninitialized, so debug messages are off (False) unless code sets the flag.
    ''' </summary>
    Dim bolDebug As Boolean ' Acticar modo Debug para MsgBox

    Dim decVta As Decimal
    Dim decIva As Decimal
    Dim decVtaTotal As Decimal
    Dim dec91Efectivo As Decimal
    Dim dec92Tarjetas As Decimal
    Dim dec94Ajustes As Decimal
    Dim dec93Creditos As Decimal
    Dim dec97EntSal As Decimal
    Dim decOtros As Decimal
    Dim decCambio As Decimal
    Dim decDescontado As Decimal
    Dim decNvaVenta As Decimal
    ''' <summary>
    ''' All four names are Decimal, because in VB.NET the trailing As applies to every name in the
    ''' list. Each starts at 0.
    ''' </summary>
    Dim dec98, dec99, dec96, dec95 As Decimal
    Dim decTips As Decimal
    Dim decChange As Decimal

    ''' <summary>
    ''' VB array bounds are upper indexes, so decLbl(10) holds 11 elements, 0 through 10. Loops that
    ''' stop at 9 leave the last slot unused at 0.
    ''' </summary>
    Dim decLbl(10) As Decimal ' Almacena los valores originales de cada lbl tasa
    Dim decIvaD, decVtaD As Decimal ' Almacena los valores originales de IVA y Vnta Deptos
    Dim decCambioD As Decimal
    Dim decTipsD As Decimal
    Dim decChangeD As Decimal
    ''' <summary>
    ''' Same bounds as decLbl: 11 elements, indexes 0 to 10.
    ''' </summary>
    Dim decLblD(10) As Decimal ' Almacena los valores originales de cada lbl tasa Deptos
    Dim decNvoTax As Decimal ' Almacena el Total de IVA a dejar en la Nueva Venta
    ''' <summary>
    ''' Created with the form, so it starts empty rather than Nothing. Code that only adds items can
    ''' rely on that.
    ''' </summary>
    Dim ListFol As New List(Of String) ' Almacena todos los Folios (1-2-5,6-7)
    Dim ListFolD As New List(Of String) ' Almacena los Folios de Depas

    Dim ListStatus As New List(Of Boolean) ' Almacena los Estatus (Pagados)
    Dim ListCtas As New List(Of String) ' Almacena todos Cuentas a Eliminar
    Dim ListPlus As New List(Of String) ' Almacena todos Plus a Eliminar

    ''' <summary>
    ''' Starts as Nothing, not an empty string. Concatenation treats it as empty, but member calls
    ''' such as Length throw until a date is assigned.
    ''' </summary>
    Dim strFechaVta As String ' Fecha de la venta a modificar
    Dim bolMQue As Boolean = False '' Determina si existe o no la fila #93 (Ajuste a Meals)

    Dim decSumDescontado As Decimal ' Suma de Transferencias en Ajustes pagados
    Dim decADescontar As Decimal ' El  Monto a Descontar se alimenta del txb de TxbADesc
    ' Cuentas y Pluses
    Dim decSumCtas As Decimal ' Almacena el valor total de Cuentas(Descuentos)
    Dim decSumPlus As Decimal ' Almacena el valor total de Pluses (Aumentos)
    Dim decSumAmount As Decimal ' Almacena el Valor Total de el Monto Descontado de la venta
    Dim decNewAmount As Decimal ' Almacena el Nuevo Valor de Monto Descontado despues de recalculaciones
    ''' <summary>
    ''' Both names are Integer and start at 0.
    ''' </summary>
    Dim intCtasD, intPlusD As Integer ' Almacena la cantidad de Cuentas o Pluses Distintos (NO UNICOS)
    Dim intCtas, intPlus As Integer ' Almacena la cantidad de Cuentas o Pluses (Únicos)
    ''' <summary>
    ''' Both names are Integer and start at 0.
    ''' </summary>
    Dim intCtasT, intPlusT As Integer
    Dim decLimite As Decimal ' Almacena el limite que quieran utilizar
    Dim intMinPlu As Integer
    '--------Test Pantalla
    Dim screen As Rectangle
    Dim bolError As Boolean = False
    Dim bolLimite As Boolean = False
    Dim bolFolioInicial As Boolean = False
    ''' <summary>
    ''' Created stopped, so Elapsed stays zero until Start is called.
    ''' </summary>
    Dim stopwatch1 As New Stopwatch
    Dim strMsg As String
    '----------Flags del proceso
    '------Indica si existen Marcados
    Dim strMsgFolMarcado As String
    '------Nombre del Archivo BK a Recuperar
    Dim strBKFile As String
    Dim bolCancel As Boolean = False '------Bandera para ver si mandaron Cancelar
    Dim BolTestAuto As Boolean = False '------True si se ejecutaron los controles en la sesion
    Dim bolBDRead As Boolean ' Bandera que indica si se logro conectar a la BD
    Dim bolConn As Boolean = False
    ''' <summary>
    ''' Field initializers run inside New before InitializeComponent. This button is created before
    ''' any designer control exists, so its setup cannot refer to them here.
    ''' </summary>
    Dim btnConn As New Button
    '----------Variables Auxiliares
    Dim stTxbMinPluText As String ' Almacena el texto original de TxbMinPlu
    Dim strBKFileLog As String ' Nombre del Archivo BK del Log a Recuperar

    Dim lstOrderDates As New List(Of String) ' Almacena las fechas obtenidas del servidor
    Dim BkFileDate As String ' Almacena la fecha original del BK Actual
    Dim lstT As New List(Of String) ' Almacena los Tiempos de que tarda el ciclo
    '------Relojes para Protocolos------
    Dim stw As New Stopwatch
    ''' <summary>
    ''' Each of the eight variables gets its own Stopwatch, because As New in a multi-name Dim
    ''' creates a separate instance per name. Like every Stopwatch, they start stopped and read zero
    ''' until Start is called.
    ''' </summary>
    Dim stw1, stw2, stw3, stw4, stw5, stw6, stw7, stw8 As New Stopwatch

    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents DtpOrder As System.Windows.Forms.DateTimePicker
    Friend WithEvents BtnOpenOrder As System.Windows.Forms.Button
    Friend WithEvents CboOrder As System.Windows.Forms.ComboBox
    Friend WithEvents TxbServerName As System.Windows.Forms.TextBox
    Friend WithEvents ChkLocal As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBK As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl92Tarj As System.Windows.Forms.Label
    Friend WithEvents LblT92 As System.Windows.Forms.Label
    Friend WithEvents Lbl94Ajus As System.Windows.Forms.Label
    Friend WithEvents LblT94 As System.Windows.Forms.Label
    Friend WithEvents LblVtaTotal As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents Lbl91Efect As System.Windows.Forms.Label
    Friend WithEvents LblT91 As System.Windows.Forms.Label
    Friend WithEvents LblOtros As System.Windows.Forms.Label
    Friend WithEvents LblTOt As System.Windows.Forms.Label
    Friend WithEvents LblDate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblVta As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents LblIva As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents TxbADesc As System.Windows.Forms.TextBox
    Friend WithEvents TxbDescPct As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents LblDesc As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents LblNvaVta As System.Windows.Forms.Label
    Friend WithEvents BtnStart As System.Windows.Forms.Button
    Friend WithEvents btnCfg As System.Windows.Forms.Button
    Friend WithEvents Chk02_94 As System.Windows.Forms.CheckBox
    Friend WithEvents BtnFolios As System.Windows.Forms.Button
    Friend WithEvents BtnOrder As System.Windows.Forms.Button
    ''' <summary>
    ''' DoWork handlers of BGWAjuste and BGWGrabar run off the UI thread and must not touch controls
    ''' directly. Decimal fields are not read or written atomically, so totals a worker sets should
    ''' be read only after it completes.
    ''' </summary>
    Friend WithEvents BGWAjuste As System.ComponentModel.BackgroundWorker
    Friend WithEvents BtnGrabar As System.Windows.Forms.Button
    Friend WithEvents Chk01_93 As System.Windows.Forms.CheckBox
    Friend WithEvents lblNvoIva As System.Windows.Forms.Label
    Friend WithEvents lblNvaVtaTotal As System.Windows.Forms.Label
    Friend WithEvents PB1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' Same threading rule as BGWAjuste. Progress for PB1 should reach the UI through
    ''' ReportProgress or completion, not from DoWork.
    ''' </summary>
    Friend WithEvents BGWGrabar As System.ComponentModel.BackgroundWorker
    Friend WithEvents LblTimeCalcOrder As System.Windows.Forms.Label
    Friend WithEvents Chk97_EntSal As System.Windows.Forms.CheckBox
    Friend WithEvents LblFolFin As System.Windows.Forms.Label
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents LblFolIni As System.Windows.Forms.Label
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Lbl93Cred As System.Windows.Forms.Label
    Friend WithEvents LblT93 As System.Windows.Forms.Label
    Friend WithEvents Lbl95Servicios As System.Windows.Forms.Label
    Friend WithEvents LblT95 As System.Windows.Forms.Label
    Friend WithEvents LblMetodo As System.Windows.Forms.Label
    Friend WithEvents Chk03_PagRem As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl95Tot As System.Windows.Forms.Label
    Friend WithEvents Lbl93Tot As System.Windows.Forms.Label
    Friend WithEvents LblOtrosTot As System.Windows.Forms.Label
    Friend WithEvents Lbl92Tot As System.Windows.Forms.Label
    Friend WithEvents Lbl94Tot As System.Windows.Forms.Label
    Friend WithEvents Lbl91Tot As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents LblDOtros As System.Windows.Forms.Label
    Friend WithEvents LblD93 As System.Windows.Forms.Label
    Friend WithEvents LblD92 As System.Windows.Forms.Label
    Friend WithEvents LblD97 As System.Windows.Forms.Label
    Friend WithEvents LblD94 As System.Windows.Forms.Label
    Friend WithEvents LblD91 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents LblFolIniD As System.Windows.Forms.Label
    Friend WithEvents LblFolFinD As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LblCtasDesc As System.Windows.Forms.Label
    Friend WithEvents LblPlusDesc As System.Windows.Forms.Label
    Friend WithEvents LblCtas As System.Windows.Forms.Label
    Friend WithEvents LblPlus As System.Windows.Forms.Label
    Friend WithEvents Chk04_PagCons As System.Windows.Forms.CheckBox
    Friend WithEvents Chk07_Limite As System.Windows.Forms.CheckBox
    Friend WithEvents Chk06_PlusCons As System.Windows.Forms.CheckBox
    Friend WithEvents Chk09_FolInicial As System.Windows.Forms.CheckBox
    Friend WithEvents Chk05_PlusRem As System.Windows.Forms.CheckBox
    Friend WithEvents TxbMinPlu As System.Windows.Forms.TextBox
    Friend WithEvents TxbFolInicial As System.Windows.Forms.TextBox
    Friend WithEvents Chk08_MinPlu As System.Windows.Forms.CheckBox
    Friend WithEvents TxbLimite As System.Windows.Forms.TextBox
    Friend WithEvents LblTimeReadOrder As System.Windows.Forms.Label
    Friend WithEvents LblMsg As System.Windows.Forms.Label
    Friend WithEvents Lbl97Tot As System.Windows.Forms.Label
    Friend WithEvents LblT97 As System.Windows.Forms.Label
    Friend WithEvents Lbl97EntSal As System.Windows.Forms.Label
    Friend WithEvents Lbl98Tot As System.Windows.Forms.Label
    Friend WithEvents LblT98 As System.Windows.Forms.Label
    Friend WithEvents Lbl98Cuartos As System.Windows.Forms.Label
    Friend WithEvents LblMsgError As System.Windows.Forms.Label
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents Lbl99Tot As System.Windows.Forms.Label
    Friend WithEvents LblT99 As System.Windows.Forms.Label
    Friend WithEvents Lbl99ValesCupones As System.Windows.Forms.Label
    Friend WithEvents Lbl96Tot As System.Windows.Forms.Label
    Friend WithEvents LblT96 As System.Windows.Forms.Label
    Friend WithEvents Lbl96 As System.Windows.Forms.Label
    Friend WithEvents Chk10_Impresion As System.Windows.Forms.CheckBox
    Friend WithEvents Chk11_BDRfc As System.Windows.Forms.CheckBox
    Friend WithEvents LblVer As System.Windows.Forms.Label
    Friend WithEvents btnCircl As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblTipsTot As System.Windows.Forms.Label
    Friend WithEvents LblChangeTot As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LblTips As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LblChange As System.Windows.Forms.Label
    Friend WithEvents LblFolMarcados As System.Windows.Forms.Label
    Friend WithEvents LblDoW As System.Windows.Forms.Label
    Friend WithEvents Chk12_SetInv As System.Windows.Forms.CheckBox
    Friend WithEvents TxbSetInv As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Controls and their WithEvents handlers are only connected once InitializeComponent has
    ''' assigned them. Code added to New that uses a control must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' ChkSave runs first, then CleanResources, and the log line is written last. Whatever WriteLog
    ''' needs must therefore still work after CleanResources has run. e.Cancel is never set here, so
    ''' this handler does not stop the form from closing.
    ''' </summary>
    Private Sub FrmManQue_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ChkSave()
        VarsSubsFuncs.CleanResources()
        Vars.WriteLog("Finalizando Aplicacion")
    End Sub

    Private Sub FrmManQueV1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LeeSettings()
        AddBtn()
        CheckRfcConn()
        btnConn.BackColor = If(bolConn, Color.Green, Color.Red)
        ReadOrderDates()
        ' La entrada 0 ("010101") no es archivo: el renglon i del combo abre el (i+1)-esimo Order<n>.que
        ' que existe, pues ReadOrderDates no agrega nada por un archivo faltante.
        CboOrder.Items.AddRange(lstOrderDates.Skip(1).ToArray())
        If CboOrder.Items.Count > 0 Then CboOrder.SelectedIndex = 0
    End Sub

    Private Sub BtnOpenOrder_Click(sender As Object, e As EventArgs) Handles BtnOpenOrder.Click
        Dim lstN As List(Of Integer) = Enumerable.Range(1, 7).Where(Function(n) System.IO.File.Exists("C:\Pos\Order" & n & ".que")).ToList()
        If LeeOrderQue("C:\Pos\Order" & lstN.ElementAtOrDefault(CboOrder.SelectedIndex).ToString & ".que") Then
            Me.Text = "LanviTix - " & mStrOrdSourceFile
        End If
    End Sub

    Private Sub BtnFolios_Click(sender As Object, e As EventArgs) Handles BtnFolios.Click
        Using frm As New FrmFolios
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub btnCfg_Click(sender As Object, e As EventArgs) Handles btnCfg.Click
        Using frm As New FrmImpNtas
            frm.ShowDialog()
        End Using
    End Sub

End Class
