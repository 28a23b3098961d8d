' Stand-in for the module itself: eight analog inputs, high/low latches, calibration, host
' watchdog and a HART loop with one field device. It is not the device; it works from the
' modules file (modules.txt beside the library, or the file that HTIO_MODULES names).
Friend Class HartModule
    Private Shared ReadOnly powered As New Dictionary(Of String, HartModule)

    Private settings As Dictionary(Of String, String)
    Private zero As Double = 4
    Private full As Double = 20
    Private ReadOnly hi(7) As Double
    Private ReadOnly lo(7) As Double
    Private resetRead As Boolean
    Private wdtHappened As Boolean
    Private lastCall As DateTime = DateTime.UtcNow
    Private reply As HTRecvFrame

    Friend WdtEnable As Byte
    Friend WdtTime As Byte

    Private Sub New(ByVal s As Dictionary(Of String, String))
        settings = s
        WdtEnable = CByte(s("wdt"))
        WdtTime = CByte(s("wdttime"))
        For ch = 0 To 7
            hi(ch) = Reading(ch)
            lo(ch) = hi(ch)
        Next
    End Sub

    Private Shared Function ReadFile() As List(Of Dictionary(Of String, String))
        Dim path = If(Environment.GetEnvironmentVariable("HTIO_MODULES"),
                      IO.Path.Combine(IO.Path.GetDirectoryName(GetType(HartModule).Assembly.Location), "modules.txt"))
        Dim list As New List(Of Dictionary(Of String, String))
        For Each line In File.ReadAllLines(path)
            Dim words = line.Split("#"c)(0).Split(New Char() {}, StringSplitOptions.RemoveEmptyEntries)
            If words.Length > 0 Then list.Add(words.ToDictionary(Function(w) w.Split("="c)(0), Function(w) w.Substring(w.IndexOf("="c) + 1)))
        Next
        Return list
    End Function

    Friend Shared Function Ports() As List(Of String)
        Return ReadFile().Select(Function(s) s("port")).ToList()
    End Function

    ''' <summary>The module that answers on this port, address, baud rate and checksum setting,
    ''' powered on at its first call; Nothing when none does.</summary>
    Friend Shared Function Find(ByVal port As String, ByVal addr As Integer, ByVal baud As Integer, ByVal chksum As Integer) As HartModule
        For Each s In ReadFile()
            If s("port") = port AndAlso CInt(s("addr")) = addr AndAlso CInt(s("baud")) = baud AndAlso CInt(s("checksum")) = chksum Then
                Dim m As HartModule = Nothing
                If powered.TryGetValue(port & "/" & addr, m) Then
                    m.settings = s
                Else
                    m = New HartModule(s)
                    powered(port & "/" & addr) = m
                End If
                m.Called()
                Return m
            End If
        Next
        Return Nothing
    End Function

    Private Sub Called()
        Dim now = DateTime.UtcNow
        If WdtEnable <> 0 AndAlso (now - lastCall).TotalSeconds > WdtTime / 10 Then wdtHappened = True
        lastCall = now
        For ch = 0 To 7
            Dim r = Reading(ch)
            hi(ch) = Math.Max(hi(ch), r)
            lo(ch) = Math.Min(lo(ch), r)
        Next
    End Sub

    Private Function Input(ByVal ch As Integer) As Double
        Return Double.Parse(settings("ma").Split(","c)(ch), CultureInfo.InvariantCulture)
    End Function

    Friend Function Reading(ByVal ch As Integer) As Double
        Return 4 + (Input(ch) - zero) * 16 / (full - zero)
    End Function

    ''' <summary>The high latch when sel is nonzero, else the low latch.</summary>
    Friend Function Latch(ByVal sel As Byte, ByVal ch As Integer) As Double
        Return If(sel <> 0, hi(ch), lo(ch))
    End Function

    Friend Sub ClearLatch(ByVal sel As Byte, ByVal ch As Integer)
        If sel <> 0 Then hi(ch) = Reading(ch) Else lo(ch) = Reading(ch)
    End Sub

    Friend Sub SetZero()
        zero = Input(0)
    End Sub

    Friend Sub SetFull()
        full = Input(0)
    End Sub

    Friend ReadOnly Property Text(ByVal key As String) As String
        Get
            Return settings(key)
        End Get
    End Property

    ''' <summary>1 at the first read after power-on, 0 after.</summary>
    Friend Function ResetStatus() As Byte
        ResetStatus = If(resetRead, CByte(0), CByte(1))
        resetRead = True
    End Function

    Friend Function WdtStatus() As UInt16
        Return CUShort(If(WdtEnable <> 0, &H80, 0) Or If(wdtHappened, &H4, 0))
    End Function

    Friend Sub ResetWdt()
        wdtHappened = False
    End Sub

    ''' <summary>Puts the frame on the HART loop, where the field device at polling address 0
    ''' answers it; returns the count of bytes that the frame takes on the loop.</summary>
    Friend Function Send(ByVal f As HTSendFrame) As Byte
        Dim longFrame = (f.delimeter And &H80) <> 0
        reply = Nothing
        If (f.addr(0) And &H3F) = 0 Then
            reply = New HTRecvFrame With {.preamble = f.preamble, .delimeter = f.delimeter Or &H4, .cmd = f.cmd}
            Array.Copy(f.addr, reply.addr, 5)
            If f.cmd = 0 Then
                For i = 0 To 11
                    reply.data(i) = Convert.ToByte(settings("hart").Substring(2 * i, 2), 16)
                Next
                reply.Rdatalen = 14
            Else
                reply.response_code = 64
                reply.Rdatalen = 2
            End If
        End If
        Return CByte(f.preamble + 1 + If(longFrame, 5, 1) + 1 + 1 + f.SdataLen + 1)
    End Function

    ''' <summary>The reply to the last frame sent, once; Nothing when there is none.</summary>
    Friend Function Receive() As HTRecvFrame
        Receive = reply
        reply = Nothing
    End Function
End Class
