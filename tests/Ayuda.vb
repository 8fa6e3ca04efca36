Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Helpers shared by all test classes. Several of them change process-wide state: the current
''' directory, the registry, and module globals of the code under test. That is why test
''' parallelization is turned off above.
''' </summary>
Module Ayuda
    ' Carpeta de trabajo nueva con los archivos de ejemplo del POS bajo sus nombres C:\Pos\...
    Public Sub PreparaPos(ByVal ParamArray archivos() As String)
        ' A fresh folder per call keeps a test from seeing files written by earlier tests. The N
        ' format gives the GUID as 32 hex digits with no dashes.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "LanviTixTest-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        For Each f As String In archivos
            ' Sources come from the pos folder beside the test assembly. Where backslash is not a
            ' path separator, C:\Pos\ plus the name is one relative file name inside dir. Once the
            ' current directory is switched below, the code under test opening C:\Pos\Order1.que
            ' finds this copy.
            File.Copy(Path.Combine(Path.GetDirectoryName(New Uri(GetType(Ayuda).Assembly.CodeBase).LocalPath), "pos", f), Path.Combine(dir, "C:\Pos\" & f))
        Next
        ' The current directory is shared by the whole process, so every later relative path,
        ' including the C:\Pos\ names, resolves into this folder until the next call.
        Environment.CurrentDirectory = dir
    End Sub

    Public Sub FijaSetting(ByVal nombre As String, ByVal valor As String)
        ' CreateSubKey opens the key when it already exists, so values written here stay for later
        ' tests until overwritten.
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\LanviTix")
            key.SetValue(nombre, valor)
        End Using
    End Sub

    ' El SQL Server de prueba que arranca tests/run.sh.
    Public ReadOnly Property ServidorSql As String
        Get
            ' The default is used only when the variable is unset; any value it holds is returned
            ' as is.
            Return If(Environment.GetEnvironmentVariable("LANVITIX_TEST_SQLSVR"), "127.0.0.1,14331")
        End Get
    End Property

    Public Function Privado(ByVal obj As Object, ByVal campo As String) As Object
        ' Only non-public instance fields declared on the object's own runtime type are found, not
        ' private fields of base classes. An unknown name makes GetField return Nothing, and
        ' GetValue then fails.
        Return obj.GetType.GetField(campo, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(obj)
    End Function

    Public Function Tecla(ByVal ctl As Control, ByVal ch As Char) As KeyPressEventArgs
        Dim e As New KeyPressEventArgs(ch)
        ' OnKeyPress is protected, so it is reached through reflection. Invoke dispatches to any
        ' override and raises KeyPress, and returning the args lets the caller check Handled.
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
        Return e
    End Function

    Public Sub TeclaAbajo(ByVal ctl As Control, ByVal k As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {New KeyEventArgs(k)})
    End Sub

    ' Forma de Folios sobre Order1.que ya leido.
    Public Function AbreFolios() As FrmFolios
        PreparaPos("Order1.que", "Folios.Txt")
        ' The order file must already be loaded into the shared module data when the form is
        ' created, since the form lists what was read.
        Assert.True(LeeOrderQue("C:\Pos\Order1.que"))
        Dim frm As New FrmFolios
        ' Show runs the form's Load, so the grid is filled before the caller asserts.
        frm.Show()
        Return frm
    End Function

    Public Function Fila(ByVal frm As FrmFolios, ByVal folio As String) As DataGridViewRow
        ' Single throws when no row, or more than one row, has that folio, so a wrong folio fails
        ' the test at once.
        Return frm.DGVFolios.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Folio").Value) = folio)
    End Function

    Public Sub Selecciona(ByVal frm As FrmFolios, ByVal folio As String)
        ' Moving the current cell is what changes the selected account, and the form then
        ' refreshes its labels for it.
        frm.DGVFolios.CurrentCell = Fila(frm, folio).Cells(0)
    End Sub

    Public Function Marca(ByVal folio As String) As String
        ' The filter is built by concatenation and the F column of the first match is returned; a
        ' folio with no row throws on index 0.
        Return dtMQueRecs.Select("Folio = '" & folio & "'")(0).Item("F")
    End Function
End Module

' Atiende con un Timer las formas modales que se abren: los mensajes (MsgBox) con el boton dado
' y guarda su texto; las demas formas las pasa a "responde", que dice si ya la atendio.
Public Class Dialogos
    Implements IDisposable
    ''' <summary>
    ''' A Windows Forms timer ticks through the message loop. It keeps firing while a modal dialog
    ''' blocks the test thread inside PerformClick, which is how that dialog gets answered.
    ''' </summary>
    Private WithEvents tmr As New System.Windows.Forms.Timer With {.Interval = 50}
    Private ReadOnly boton As String
    Private ReadOnly responde As Func(Of Form, Boolean)
    ''' <summary>
    ''' Forms already handled are skipped, so a form that is still visible while closing is not
    ''' answered twice.
    ''' </summary>
    Private ReadOnly atendidas As New HashSet(Of Form)
    Public ReadOnly Mensajes As New List(Of String)

    Public Sub New(Optional ByVal boton As String = "OK", Optional ByVal responde As Func(Of Form, Boolean) = Nothing)
        Me.boton = boton
        Me.responde = responde
        ' The timer starts here, so the object must exist before the action that opens the dialog.
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        ' The list is copied first because clicking a button closes a form and changes
        ' Application.OpenForms during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse atendidas.Contains(f) Then Continue For
            ' Message boxes are recognised by class name and read through their private
            ' msgbox_text and buttons fields.
            If f.GetType.Name = "MessageBoxForm" Then
                atendidas.Add(f)
                Mensajes.Add(CStr(Privado(f, "msgbox_text")))
                ' The buttons array can hold Nothing entries; if no button has the requested text,
                ' First throws.
                CType(Privado(f, "buttons"), Button()).First(Function(b) b IsNot Nothing AndAlso b.Text = boton).PerformClick()
            ElseIf responde IsNot Nothing AndAlso responde(f) Then
                atendidas.Add(f)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Dispose()
    End Sub
End Class

' Impresora de tickets de prueba: un TcpListener en 127.0.0.1 que guarda lo que recibe.
Public Class Impresora
    Implements IDisposable
    ''' <summary>
    ''' Port 0 lets the system pick a free port, which is read afterwards through Puerto.
    ''' </summary>
    Private ReadOnly l As New TcpListener(IPAddress.Loopback, 0)
    Private ReadOnly recibido As New MemoryStream

    Public Sub New()
        l.Start()
        ' The background thread accepts a single connection and reads until the client closes it,
        ' when Read returns 0.
        Dim t As New Thread(Sub()
                                ' Errors are ignored, including the one raised when Dispose stops
                                ' the listener while AcceptTcpClient is still waiting.
                                Try
                                    Using c As TcpClient = l.AcceptTcpClient(), s As NetworkStream = c.GetStream()
                                        Dim buf(4095) As Byte
                                        Dim n As Integer = s.Read(buf, 0, buf.Length)
                                        While n > 0
                                            ' This lock pairs with the one in Texto, which copies
                                            ' the stream from the test thread.
                                            SyncLock recibido
                                                recibido.Write(buf, 0, n)
                                            End SyncLock
                                            n = s.Read(buf, 0, buf.Length)
                                        End While
                                    End Using
                                Catch ex As Exception
                                End Try
                            End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    Public ReadOnly Property Puerto As Integer
        Get
            Return CType(l.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    ' Lo recibido, en cuanto llegan los cortes de papel (GS V) esperados.
    Public Function Texto(Optional ByVal cortes As Integer = 1) As String
        ' Polls up to 100 times at 50 ms each, about five seconds, and returns whatever arrived
        ' even if the cuts never come. Splitting gives one more piece than there are cuts: with
        ' cortes 2, two cuts give 3 pieces, and 3 > 2 ends the wait.
        Dim st As String = String.Empty
        For i = 1 To 100
            SyncLock recibido
                st = Encoding.ASCII.GetString(recibido.ToArray())
            End SyncLock
            If st.Split({Chr(29) & "VA" & Chr(3)}, StringSplitOptions.None).Length > cortes Then Exit For
            Thread.Sleep(50)
        Next
        Return st
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the listener frees the port and ends a pending accept.
        l.Stop()
    End Sub
End Class
