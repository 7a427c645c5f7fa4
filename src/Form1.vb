' Polls four analog channels of a TWXA device on a timer and shows each as a temperature. The
' device handle m_hDev is the only connection state: zero means disconnected, and every handler
' checks it first. Either connect handler opens and initializes the device, updates the controls
' and starts Timer1. Each Tick converts counts to volts, then to a resistance, then to a
' temperature. Disconnect_Click is the one teardown path, used by the button, failed
' initialization, read errors and closing.
Imports TWX.TWXA.TWXADllWrapper

Public Class Form1
    ''' <summary>
    ''' Holds the handle filled by TWXA_Open or TWXA_OpenByAddress, and is IntPtr.Zero whenever no
    ''' device is open.
    ''' </summary>
    Private m_hDev As IntPtr

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_hDev = IntPtr.Zero
    End Sub

    Private Sub Connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Connect.Click
        ' 接続済みならスキップ
        If m_hDev <> IntPtr.Zero Then
            Exit Sub
        End If

        ' デバイスを開く
        Dim nNumber As Integer
        If Int32.TryParse(textNumber.Text, nNumber) = False Then
            MsgBox("装置番号を入力してください", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' &HFFFF is 65535, so a number such as 70000 is rejected before any open is tried.
        If nNumber < 0 Or nNumber > &HFFFF Then
            MsgBox("装置番号は0-65535の範囲で入力してください", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim err As Integer
        err = TWXA_Open(m_hDev, nNumber, TWXA_OPEN_OPT.SMB485)
        ' A non-zero status and a zero handle both count as failure; nothing is open to close
        ' here.
        If err <> 0 Or m_hDev = IntPtr.Zero Then
            MsgBox("デバイスの接続に失敗しました", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' デバイスを初期化
        err = TWXA_Initialize(m_hDev, TWXA_INIT_OPT.ALL)
        If err <> 0 Then
            ' The device is already open, so the common teardown closes it and leaves m_hDev at
            ' zero, allowing a retry.
            Disconnect_Click(Nothing, Nothing)
            MsgBox("デバイスの初期化に失敗しました", MsgBoxStyle.Critical)
            Exit Sub
        End If

        UpdateControlEnable()
        ' The timer starts only after a successful initialize, so Tick never reads an
        ' uninitialized device.
        Timer1.Enabled = True
    End Sub

    Private Sub AddressConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddressConnect.Click
        ' 接続済みならスキップ
        If m_hDev <> IntPtr.Zero Then
            Exit Sub
        End If

        ' デバイスを開く
        Dim err As Integer
        ' Same sequence as Connect_Click, but the device is found from the address text with the
        ' NETWORK option.
        err = TWXA_OpenByAddress(m_hDev, textAddress.Text, TWXA_OPEN_OPT.NETWORK)
        If err <> 0 Or m_hDev = IntPtr.Zero Then
            MsgBox("デバイスの接続に失敗しました", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' デバイスを初期化
        err = TWXA_Initialize(m_hDev, TWXA_INIT_OPT.ALL)
        If err <> 0 Then
            Disconnect_Click(Nothing, Nothing)
            MsgBox("デバイスの初期化に失敗しました", MsgBoxStyle.Critical)
            Exit Sub
        End If

        UpdateControlEnable()
        Timer1.Enabled = True

    End Sub

    Private Sub Disconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Disconnect.Click
        ' Returns early when nothing is open, so the repeated calls from error paths and closing
        ' are harmless.
        If m_hDev = IntPtr.Zero Then
            Exit Sub
        End If
        ' The timer stops before the handle closes so no Tick reads a closed device.
        Timer1.Enabled = False
        TWXA_Close(m_hDev)
        m_hDev = IntPtr.Zero
        UpdateControlEnable()
    End Sub

    Private Sub CloseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If m_hDev <> IntPtr.Zero Then
            Disconnect_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If m_hDev = IntPtr.Zero Then
            Exit Sub
        End If
        Try
            Dim nVal As UInteger
            Dim AD As Integer
            Dim err As Integer
            ' A non-zero status throws, so the Catch is reached and no later channel is read in
            ' this tick.
            err = TWXA_ADRead(m_hDev, 0, AD)
            If err <> 0 Then
                Throw New ApplicationException(GetErrMsg(err))
            End If
            Dim dAn As Double
            dAn = TWXA_An16ToVolt(AD, 0)
            Dim dResist As Double
            ' For 2.5 V this gives 25000 / 2.5 = 10000, and for 1 V it gives 10000 / 4 = 2500.
            dResist = (dAn * 10000) / (5 - dAn)
            Dim dTherm As Double
            dTherm = SMTC_ThermFromResist(dResist)
            ' CUInt rounds. A result that rounds to UInteger.MaxValue is shown as "Err". A reading
            ' below zero is a valid temperature, so it is raised to 0 before CUInt, which would throw.
            nVal = CUInt(Math.Max(dTherm, 0))
            If nVal = UInteger.MaxValue Then
                textTherm0.Text = "Err"
            Else
                ' The unrounded temperature is shown to two decimals, so 23.4 appears as 23.40;
                ' nVal serves only the Err check.
                textTherm0.Text = dTherm.ToString("0.00")
            End If
            ' Channels 1 to 3 repeat the channel 0 steps, each writing its own text box.
            err = TWXA_ADRead(m_hDev, 1, AD)
            If err <> 0 Then
                Throw New ApplicationException(GetErrMsg(err))
            End If
            dAn = TWXA_An16ToVolt(AD, 0)
            dResist = (dAn * 10000) / (5 - dAn)
            dTherm = SMTC_ThermFromResist(dResist)
            nVal = CUInt(Math.Max(dTherm, 0))
            If nVal = UInteger.MaxValue Then
                textTherm1.Text = "Err"
            Else
                textTherm1.Text = dTherm.ToString("0.00")
            End If
            err = TWXA_ADRead(m_hDev, 2, AD)
            If err <> 0 Then
                Throw New ApplicationException(GetErrMsg(err))
            End If
            dAn = TWXA_An16ToVolt(AD, 0)
            dResist = (dAn * 10000) / (5 - dAn)
            dTherm = SMTC_ThermFromResist(dResist)
            nVal = CUInt(Math.Max(dTherm, 0))
            If nVal = UInteger.MaxValue Then
                textTherm2.Text = "Err"
            Else
                textTherm2.Text = dTherm.ToString("0.00")
            End If
            err = TWXA_ADRead(m_hDev, 3, AD)
            If err <> 0 Then
                Throw New ApplicationException(GetErrMsg(err))
            End If
            dAn = TWXA_An16ToVolt(AD, 0)
            dResist = (dAn * 10000) / (5 - dAn)
            dTherm = SMTC_ThermFromResist(dResist)
            nVal = CUInt(Math.Max(dTherm, 0))
            If nVal = UInteger.MaxValue Then
                textTherm3.Text = "Err"
            Else
                textTherm3.Text = dTherm.ToString("0.00")
            End If
        Catch ex As Exception
            ' Disconnecting first stops the timer, so the message box is not followed by further
            ' failing ticks.
            Disconnect_Click(Nothing, Nothing)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Function GetErrMsg(ByVal err As Integer) As String
        ' X8 prints eight hex digits, so 255 shows as 000000FF and -1 as FFFFFFFF.
        Return String.Format("エラーが発生しました:TW_STATUS={0:X8}", err)
    End Function

    ' 接続状態に応じてコントロールの状態をEnable/Disable切り替え
    Private Sub UpdateControlEnable()
        ' When connected, the connect inputs are locked and Disconnect and the four readouts are
        ' enabled; the Else branch is the exact reverse.
        If m_hDev <> IntPtr.Zero Then
            ' 接続済 
            textNumber.Enabled = False
            Connect.Enabled = False
            textAddress.Enabled = False
            AddressConnect.Enabled = False
            Disconnect.Enabled = True
            textTherm0.Enabled = True
            textTherm1.Enabled = True
            textTherm2.Enabled = True
            textTherm3.Enabled = True
        Else
            ' 未接続
            textNumber.Enabled = True
            Connect.Enabled = True
            textAddress.Enabled = True
            AddressConnect.Enabled = True
            Disconnect.Enabled = False
            textTherm0.Enabled = False
            textTherm1.Enabled = False
            textTherm2.Enabled = False
            textTherm3.Enabled = False

        End If
    End Sub


End Class
