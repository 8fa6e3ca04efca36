' Tracks a queue of orders held both as an in-memory table (dtMQueRecs) and as fixed-width text
' lines (listOrderQ). MarcaFolio finds a record by folio, or by pointer when no folio is given,
' sets its F column, and then calls MarcaOrderQue to write a matching code into that record's text
' line. The other members draw a round status button, test whether SQL Server can be reached
' (result in bolConn), and read order dates from up to seven queue files.
Option Strict Off
Imports System.Data.SqlClient
Imports System.Collections.Generic
Imports System.Drawing.Drawing2D
Imports Microsoft.Win32.TaskScheduler

Partial Public Class FrmManQueV1
    Inherits System.Windows.Forms.Form

#Region "Vars"

#End Region

    'Requerido por el Diseñador de Windows Forms

#Region "Funciones"
    Public Function MarcaFolio(ByVal stFolio As String, ByVal stStatus As String, ByVal stPointer As String) As Integer
        Dim intMarcado As Integer = 0
        Dim nRows() As DataRow

        ' The table stores "N" as a blank in its F column.
        If stStatus = "N" Then
            stStatus = " "
        End If

        Try
            If stFolio = "" Then
                ' Single quotes are doubled so the value stays a literal inside the filter, and
                ' with no wildcards "like" matches the whole value; only the first matching row is
                ' used.
                nRows = dtMQueRecs.Select("Pointer like '" & Replace(stPointer, "'", "''") & "'")
            Else
                nRows = dtMQueRecs.Select("Folio like '" & Replace(stFolio, "'", "''") & "'")
            End If
            If nRows.Count > 0 Then
                nRows(0).Item("F") = stStatus
                MarcaOrderQue(nRows(0).Item("Pointer"), stStatus)
                intMarcado = 1
            End If
        Catch ex As Exception
            ' The method returns 1 only when a row was marked; no match or any exception gives 0.
            intMarcado = 0
        End Try
        Return intMarcado
    End Function

    Public Sub MarcaOrderQue(ByVal strPointer As String, ByVal stStatus As String)
        Dim stS As String = " "

        Select Case stStatus
            Case "F"
                stS = "5"
            Case "N"
                stS = " "
        End Select
        ' The pointer is 1-based, so pointer "3" edits listOrderQ(2); character 44 becomes "5" for
        ' "F" and a blank otherwise.
        listOrderQ(strPointer - 1) = listOrderQ(strPointer - 1).Remove(44, 1).Insert(44, stS)

    End Sub
#End Region

    Public Sub AddBtn()
        btnConn.Size = New System.Drawing.Size(25, 25)
        btnConn.BackColor = Color.Red

        ' Con estas dos lineas lo ubico en la posicion que quiero
        btnConn.Location = New Point(412, 560)

        ' Y con estas tres lineas le doy la forma circular
        Dim GP As New GraphicsPath
        ' The Region clips the 25x25 button to a 10x10 circle, so only that red dot shows.
        GP.AddEllipse(New Rectangle(New Point(3, 3), New Size(10, 10)))
        btnConn.Region = New Region(GP)

        'Agrego el control a la pestaña
        Me.Controls.Add(btnConn)
    End Sub

    Public Sub CheckRfcConn()
        Dim sqlCnn As New SqlConnection("Server=" & mStrSQLSvr & ";uid=" & mStrSQLUsr & ";pwd=" & mStrSQLPwd & ";database=master")

        ' An empty server name sets bolConn to False without trying to connect.
        If mStrSQLSvr = String.Empty Then
            bolConn = False
            Exit Sub
        End If

        Try
            sqlCnn.Open()
            bolConn = True
        Catch ex As Exception
            bolConn = False
        Finally
            sqlCnn.Close()
        End Try
    End Sub

    Public Sub ReadOrderDates()
        Dim i As Integer
        Dim str As String

        lstOrderDates.Clear()
        ' "010101" always takes index 0; each Order file that exists is appended after it, so a
        ' missing file shifts the later dates down.
        lstOrderDates.Add("010101")

        For i = 1 To 7
            Dim file As String = "C:\Pos\Order" & i.ToString & ".que"
            If System.IO.File.Exists(file) Then
                Try
                    Using sr As New System.IO.StreamReader(file)
                        str = sr.ReadLine()
                    End Using

                    ' The date is six characters starting at position 40 of the first line; a
                    ' short or empty first line adds an empty string.
                    str = str.Substring(40, 6)
                Catch ex As Exception
                    str = String.Empty
                End Try
                lstOrderDates.Add(str)
            End If
        Next

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
