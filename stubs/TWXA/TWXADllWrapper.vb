' Stand-in for the TWXA measuring device and the maker's wrapper around its Windows DLL, which are
' not to be had here. The devices are the lines of the text file named by the environment variable
' TWXA_DEVICES: "<device number or address> <AD0> <AD1> <AD2> <AD3>", counts 0-65535; a channel
' written as a non-number is one whose read fails. The file is read again at each open and read.
Public Class TWXADllWrapper
    Public Enum TWXA_OPEN_OPT
        SMB485
        NETWORK
    End Enum

    Public Enum TWXA_INIT_OPT
        ALL
    End Enum

    Private Const TW_DEVICE_NOT_FOUND As Integer = 1
    Private Const TW_INVALID_HANDLE As Integer = 2
    Private Const TW_INVALID_CHANNEL As Integer = 3
    Private Const TW_READ_FAILED As Integer = 4
    ' What SMTC_ThermFromResist gives for a resistance it can't convert.
    Private Const THERM_ERROR As Double = 4294967295.0

    ' Open handles and the device line key each stands for.
    Private Shared ReadOnly m_Open As New Dictionary(Of IntPtr, String)
    Private Shared m_LastHandle As Integer = 0

    Private Shared Function FindDevice(ByVal key As String) As String()
        Dim path As String = Environment.GetEnvironmentVariable("TWXA_DEVICES")
        If String.IsNullOrEmpty(path) OrElse Not File.Exists(path) Then
            Return Nothing
        End If
        For Each line As String In File.ReadAllLines(path)
            Dim fields As String() = line.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If fields.Length = 5 AndAlso fields(0) = key Then
                Return fields
            End If
        Next
        Return Nothing
    End Function

    Private Shared Function OpenDevice(ByRef hDev As IntPtr, ByVal key As String) As Integer
        hDev = IntPtr.Zero
        If FindDevice(key) Is Nothing Then
            Return TW_DEVICE_NOT_FOUND
        End If
        m_LastHandle += 1
        hDev = New IntPtr(m_LastHandle)
        m_Open(hDev) = key
        Return 0
    End Function

    Public Shared Function TWXA_Open(ByRef hDev As IntPtr, ByVal number As Integer, ByVal opt As TWXA_OPEN_OPT) As Integer
        Return OpenDevice(hDev, number.ToString())
    End Function

    Public Shared Function TWXA_OpenByAddress(ByRef hDev As IntPtr, ByVal address As String, ByVal opt As TWXA_OPEN_OPT) As Integer
        Return OpenDevice(hDev, address)
    End Function

    Public Shared Function TWXA_Initialize(ByVal hDev As IntPtr, ByVal opt As TWXA_INIT_OPT) As Integer
        Return If(m_Open.ContainsKey(hDev), 0, TW_INVALID_HANDLE)
    End Function

    Public Shared Function TWXA_Close(ByVal hDev As IntPtr) As Integer
        Return If(m_Open.Remove(hDev), 0, TW_INVALID_HANDLE)
    End Function

    Public Shared Function TWXA_ADRead(ByVal hDev As IntPtr, ByVal channel As Integer, ByRef ad As Integer) As Integer
        If Not m_Open.ContainsKey(hDev) Then
            Return TW_INVALID_HANDLE
        End If
        If channel < 0 Or channel > 3 Then
            Return TW_INVALID_CHANNEL
        End If
        Dim fields As String() = FindDevice(m_Open(hDev))
        Dim count As Integer
        If fields Is Nothing OrElse Not Integer.TryParse(fields(channel + 1), count) OrElse count < 0 OrElse count > &HFFFF Then
            Return TW_READ_FAILED
        End If
        ad = count
        Return 0
    End Function

    ' Range 0 is 0-5 V over the 16-bit count; the stand-in knows no other range.
    Public Shared Function TWXA_An16ToVolt(ByVal ad As Integer, ByVal range As Integer) As Double
        If range <> 0 Then
            Throw New ArgumentOutOfRangeException("range")
        End If
        Return ad * 5.0 / 65536
    End Function

    ' A 10 kOhm NTC thermistor by the B-constant equation: R25 = 10000 Ohm, B = 3435 K.
    Public Shared Function SMTC_ThermFromResist(ByVal ohms As Double) As Double
        If Not (ohms > 0) OrElse Double.IsInfinity(ohms) Then
            Return THERM_ERROR
        End If
        Return 1 / (1 / 298.15 + Math.Log(ohms / 10000) / 3435) - 273.15
    End Function
End Class
