' Drives Form1 as a user would, under Mono and Xvfb: each test writes its own devices file for the
' TWXA stand-in, clicks the buttons and pumps the message loop until Timer1 has read the channels.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Device number 7, then AD0 to AD3 counts. Counts map to volts as count × 5 / 65536, so 32768
    ''' is 2.5 V.
    ''' </summary>
    Private Const DeviceLine As String = "7 32768 16384 40000 50000"
    Private ReadOnly m_Devices As String = Path.GetTempFileName()
    Private ReadOnly m_Dialogs As New List(Of String)
    ''' <summary>
    ''' A Tick handler needs a pumped message loop, and both PumpUntil and a modal MsgBox provide
    ''' one, so this timer can close a box that blocks the test thread.
    ''' </summary>
    Private WithEvents m_DialogCloser As New Timer With {.Interval = 50}
    Private m_Form As ThermSampleVB.Form1

    Public Sub New()
        ' Set before any form exists, because FindDevice reads the path from the environment on
        ' every call.
        Environment.SetEnvironmentVariable("TWXA_DEVICES", m_Devices)
        m_DialogCloser.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_DialogCloser.Dispose()
        If m_Form IsNot Nothing Then m_Form.Dispose()
        File.Delete(m_Devices)
    End Sub

    ' MsgBox is modal: this records the text of each message box (a Form under Mono) and closes it.
    Private Sub m_DialogCloser_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_DialogCloser.Tick
        For Each box As Form In Application.OpenForms
            If box.GetType().Name = "MessageBoxForm" Then
                ' Mono's message box keeps its text in a non-public field, so the text is read
                ' through reflection.
                m_Dialogs.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                box.Close()
                ' Closing a form changes Application.OpenForms, so the enumeration stops after the
                ' first box.
                Exit For
            End If
        Next
    End Sub

    Private Function ShowForm(ByVal ParamArray devices As String()) As ThermSampleVB.Form1
        File.WriteAllLines(m_Devices, devices)
        m_Form = New ThermSampleVB.Form1()
        m_Form.Show()
        Return m_Form
    End Function

    Private Sub PumpUntil(ByVal done As Func(Of Boolean))
        ' On timeout the loop just returns, and the test's assertions then report what is missing.
        Dim limit As Date = Date.Now.AddSeconds(10)
        Do Until done() OrElse Date.Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Function ConnectedForm(ByVal ParamArray devices As String()) As ThermSampleVB.Form1
        Dim f As ThermSampleVB.Form1 = ShowForm(devices)
        f.textNumber.Text = "7"
        f.Connect.PerformClick()
        ' Waits for the last channel box to leave its initial "0.0", or for any dialog, so failing
        ' connects don't wait out the full ten seconds.
        PumpUntil(Function() f.textTherm3.Text <> "0.0" OrElse m_Dialogs.Count > 0)
        Return f
    End Function

    ' Timer1, both 接続 buttons, 切断 and the first temperature box: enabled or not.
    Private Shared ReadOnly Connected As Boolean() = {True, False, False, True, True}
    ''' <summary>
    ''' Order matches States below.
    ''' </summary>
    Private Shared ReadOnly Disconnected As Boolean() = {False, True, True, False, False}

    Private Shared Function States(ByVal f As ThermSampleVB.Form1) As Boolean()
        Return {f.Timer1.Enabled, f.Connect.Enabled, f.AddressConnect.Enabled, f.Disconnect.Enabled, f.textTherm0.Enabled}
    End Function

    <Fact>
    Public Sub Start_OpensForm1Disconnected()
        Dim shown As ThermSampleVB.Form1 = Nothing
        Dim shownStates As Boolean() = Nothing
        Dim labels As String() = Nothing
        ' Main runs the message loop and does not return until Form1 closes, so this timer
        ' captures the form's state and then closes it from inside that loop.
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms
                    shown = TryCast(f, ThermSampleVB.Form1)
                    If shown IsNot Nothing Then
                        ' Stopped first so that a later tick cannot capture a closed form.
                        closer.Stop()
                        shownStates = States(shown)
                        labels = {shown.Label3.Text, shown.Label6.Text, shown.Label8.Text, shown.Label10.Text}
                        shown.Close()
                        Exit For
                    End If
                Next
            End Sub
        closer.Start()
        ThermSampleVB.My.MyApplication.Main(New String() {})
        closer.Dispose()
        Assert.Equal("ThermSample", shown.Text)
        Assert.Equal(Disconnected, shownStates)
        Assert.Equal({"AD0", "AD1", "AD2", "AD3"}, labels)
    End Sub

    <Fact>
    Public Sub ConnectByNumber_ShowsEachChannelsTemperature()
        Dim f As ThermSampleVB.Form1 = ConnectedForm(DeviceLine)
        Assert.Empty(m_Dialogs)
        Assert.Equal(Connected, States(f))
        ' 25.00 is SMTC_ThermFromResist at its 10000 Ohm R25. In DeviceLine, 16384 counts (1.25 V)
        ' reads 56.43, 40000 reads 13.82 and 50000 reads -2.46.
        Assert.Equal({"25.00", "56.43", "13.82", "-2.46"}, {f.textTherm0.Text, f.textTherm1.Text, f.textTherm2.Text, f.textTherm3.Text})
    End Sub

    <Fact>
    Public Sub ConnectByAddress_ShowsTemperatures()
        ' DeviceLine is also present, so the address key has to select its own line. That line's
        ' AD0 of 16384 gives the same 56.43 as DeviceLine's AD1.
        Dim f As ThermSampleVB.Form1 = ShowForm(DeviceLine, "twxa-test.local 16384 32768 32768 32768")
        f.textAddress.Text = "twxa-test.local"
        f.AddressConnect.PerformClick()
        PumpUntil(Function() f.textTherm0.Text <> "0.0")
        Assert.Equal(Connected, States(f))
        Assert.Equal("56.43", f.textTherm0.Text)
    End Sub

    <Fact>
    Public Sub Disconnect_StopsPollingAndRestoresControls()
        Dim f As ThermSampleVB.Form1 = ConnectedForm(DeviceLine)
        f.Disconnect.PerformClick()
        Assert.Equal(Disconnected, States(f))
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheFormAndTheDevice()
        Dim f As ThermSampleVB.Form1 = ConnectedForm(DeviceLine)
        CType(f.GroupBox1.Controls("CloseBtn"), Button).PerformClick()
        ' The exit button is found by name inside GroupBox1.
        Assert.True(f.IsDisposed)
        Assert.False(f.Disconnect.Enabled)
    End Sub

    <Theory>
    <InlineData("abc", "装置番号を入力してください")>
    <InlineData("99999", "装置番号は0-65535の範囲で入力してください")>
    <InlineData("8", "デバイスの接続に失敗しました")>
    Public Sub ConnectByNumber_RefusesBadOrUnknownNumbers(ByVal number As String, ByVal message As String)
        ' A device keyed 99999 does exist, so refusing "99999" comes from the range check and not
        ' from a failed open. "8" has no line, so the open fails.
        Dim f As ThermSampleVB.Form1 = ShowForm(DeviceLine, "99999 32768 32768 32768 32768")
        f.textNumber.Text = number
        f.Connect.PerformClick()
        Assert.Equal({message}, m_Dialogs)
        Assert.Equal(Disconnected, States(f))
    End Sub

    <Fact>
    Public Sub ConnectByAddress_RefusesUnknownAddress()
        Dim f As ThermSampleVB.Form1 = ShowForm(DeviceLine)
        f.textAddress.Text = "nowhere.local"
        f.AddressConnect.PerformClick()
        Assert.Equal({"デバイスの接続に失敗しました"}, m_Dialogs)
        Assert.Equal(Disconnected, States(f))
    End Sub

    <Fact>
    Public Sub Readout_ShowsErrForAZeroCount()
        ' A count of 0 is 0 V. The expected "Err" comes with no dialog, and polling goes on.
        Dim f As ThermSampleVB.Form1 = ConnectedForm("7 0 32768 32768 32768")
        Assert.Empty(m_Dialogs)
        Assert.Equal(Connected, States(f))
        Assert.Equal("Err", f.textTherm0.Text)
    End Sub

    <Fact>
    Public Sub Readout_FailingChannelReportsStatusAndDisconnects()
        ' "x" makes the AD2 read return TW_READ_FAILED.
        Dim f As ThermSampleVB.Form1 = ConnectedForm("7 32768 32768 x 32768")
        ' Connect becomes enabled only after the error box has been closed and the form has
        ' disconnected.
        PumpUntil(Function() f.Connect.Enabled)
        Assert.Matches("^エラーが発生しました:TW_STATUS=[0-9A-F]{8}$", Assert.Single(m_Dialogs))
        Assert.Equal(Disconnected, States(f))
        ' AD0 and AD1 were filled before the failing read. AD2 keeps its initial text.
        Assert.Equal({"25.00", "25.00", "0.0"}, {f.textTherm0.Text, f.textTherm1.Text, f.textTherm2.Text})
    End Sub
End Class
