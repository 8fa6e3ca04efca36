' Lets the user choose how the printer is reached (serial COM port, LPT or network) and stores
' that choice. On load it fills the serial option lists and applies defaults, then calls
' LeeSettingsPrn and restores the connection type whose prefix matches mPrnPort. Changing the type
' relabels the port field and shows or hides controls through ComConf. Saving clears every mPrn
' value, refills only those of the selected type, then calls GuardaSettingsPrn. The test button
' calls DefinePuerto and PreparePort before printing sample lines.
Imports System.IO.Ports

Public Class FrmImpNtas
    Private port As String
    Private bauds As Integer


    Private Sub FrmImpNtas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowIcon = False
        ' Serial controls stay hidden until a COM type is selected, either here or by the user.
        ComConf(False)

        Dim sPorts As String
        For Each sPorts In SerialPort.GetPortNames
            cboPort.Items.Add(sPorts)
        Next

        Dim sParity As String
        For Each sParity In [Enum].GetNames(GetType(System.IO.Ports.Parity))
            cboParity.Items.Add(sParity)
        Next

        Dim sStopbits As String
        For Each sStopbits In [Enum].GetNames(GetType(System.IO.Ports.StopBits))
            cboStop.Items.Add(sStopbits)
        Next
        'default

        cboParity.Text = "Even"
        cboStop.Text = "One"
        cboData.Text = "8"
        cboBaud.Text = "9600"


        LeeSettingsPrn()
        ' Select Case True runs the first case whose prefix matches; for example "COM3" selects
        ' index 0. Setting SelectedIndex raises CboType_SelectedIndexChanged, which sets the label
        ' and control visibility. Saved serial values are copied only afterward, so they override
        ' the defaults above.
        Select Case True
            Case (mPrnPort.StartsWith("COM")) = True
                CboType.SelectedIndex = 0
                cboPort.Text = mPrnPort
                cboBaud.Text = mPrnBaud
                cboData.Text = mPrnData
                cboParity.Text = mPrnPari
                cboStop.Text = mPrnStop

            Case (mPrnPort.StartsWith("LPT")) = True
                CboType.SelectedIndex = 1
            Case (mPrnPort.StartsWith("LAN")) = True
                CboType.SelectedIndex = 2
                txbIP.Text = mPrnTCPIP
                txbTCPPort.Text = mPrnTCPPort
            ' An empty or unrecognised saved port leaves no type selected, so every port control
            ' stays hidden.
            Case Else
                ComConf(False)
                txbIP.Visible = False
                txbTCPPort.Visible = False
                LblTcpPort.Visible = False
                lblPort.Text = String.Empty
        End Select

    End Sub

    Private Sub CboType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboType.SelectedIndexChanged
        Select Case CboType.SelectedIndex
            Case 0
                lblPort.Text = "Puerto COM"
                txbIP.Visible = False
                txbTCPPort.Visible = False
                LblTcpPort.Visible = False
                ComConf()
            Case 1
                lblPort.Text = "Puerto LPT"
                txbIP.Visible = False
                txbTCPPort.Visible = False
                LblTcpPort.Visible = False
                ComConf(False)
            Case 2
                lblPort.Text = "IP"
                LblTcpPort.Visible = True
                txbIP.Visible = True
                txbTCPPort.Visible = True
                ComConf(False)
        End Select
    End Sub

    ''' <summary>
    ''' With no argument, this shows the serial controls; passing False hides them.
    ''' </summary>
    Sub ComConf(Optional ByVal bol As Boolean = True)
        lblBaud.Visible = bol
        lblData.Visible = bol
        lblPar.Visible = bol
        lblStop.Visible = bol

        cboBaud.Visible = bol
        cboData.Visible = bol
        cboParity.Visible = bol
        cboPort.Visible = bol
        cboStop.Visible = bol
    End Sub

    Private Sub BtnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGuardar.Click

        GuardarSetts()
    End Sub


    Sub GuardarSetts()
        ' Clearing first means values from a previously saved type are not stored again. For
        ' example, switching from LAN to COM leaves mPrnTCPIP empty.
        mPrnPort = String.Empty
        mPrnTCPIP = String.Empty
        mPrnTCPPort = String.Empty
        mPrnBaud = String.Empty
        mPrnPari = String.Empty
        mPrnStop = String.Empty
        mPrnData = String.Empty

        Select Case CboType.SelectedIndex
            Case 0
                mPrnPort = cboPort.Text
                mPrnBaud = cboBaud.Text
                mPrnPari = cboParity.Text
                mPrnStop = cboStop.Text
                mPrnData = cboData.Text
            Case 1
                ' LPT is always saved as LPT1, and loading checks only the LPT prefix.
                mPrnPort = "LPT1"
            Case 2
                mPrnPort = "LAN"
                mPrnTCPIP = txbIP.Text.Trim
                mPrnTCPPort = txbTCPPort.Text.Trim
        End Select
        GuardaSettingsPrn()
    End Sub

    Private Sub BtnPrueba_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrueba.Click

        DefinePuerto()
        ' Nothing is printed if the port cannot be prepared.
        If PreparePort() = False Then Exit Sub

        Corte()
        ' These two 42-character lines form a ruler: the second puts a digit under every tenth
        ' column to show the printable width.
        Print("123456789012345678901234567890123456789012")
        Print("         1         2         3         4  ")

        ' Each alignment call applies to the line printed after it, so the output shows left,
        ' centre and right placement.
        Izquierda()
        Print("IZQUIERDA")
        Centro()
        Print("CENTRO")
        Derecha()
        Print("DERECHA")
        Centro()
        Print("CENTRO")
        Corte()
    End Sub


End Class
