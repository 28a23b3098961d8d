' Stand-in for the module maker's HART I/O library: the calls that the form makes, answered by
' the module stand-in (HartModule) on the ports that the modules file names.
Public Class HTIO_SDK
    ''' <summary>The handle is not that of an open port.</summary>
    Public Const ERR_PORT_NOT_OPEN As Integer = 1
    ''' <summary>No module answered within the timeout.</summary>
    Public Const ERR_TIMEOUT As Integer = 2
    ''' <summary>Nothing was sent since the last receive, or the field device did not answer.</summary>
    Public Const ERR_NO_REPLY As Integer = 3
    ''' <summary>A reading is under 4 mA; the values are filled all the same.</summary>
    Public Const UNDER_RANGE As Integer = 19
    ''' <summary>A reading is over 20 mA; the values are filled all the same.</summary>
    Public Const OVER_RANGE As Integer = 20

    ' Handle to the words of its open spec: port, baud rate, ...
    Private Shared ReadOnly openPorts As New Dictionary(Of IntPtr, String())
    Private Shared lastHandle As Integer

    ''' <summary>Opens a spec such as "COM2,9600,N,8,1"; -1 when the port is not one of the
    ''' modules file's or is open already.</summary>
    Public Shared Function uart_Open(ByVal spec As Byte()) As IntPtr
        ' Unlike the library's uart_Open, which opens and sets up a real serial port, this stub
        ' opens no port. It accepts only port names listed in the modules file and keeps the
        ' spec's words. Only the port name and the baud rate are used later; parity, data bits and
        ' stop bits are ignored.
        Dim words = Encoding.ASCII.GetString(spec).Split(","c)
        If Not HartModule.Ports().Contains(words(0)) OrElse openPorts.Values.Any(Function(w) w(0) = words(0)) Then Return New IntPtr(-1)
        lastHandle += 1
        openPorts(New IntPtr(lastHandle)) = words
        Return New IntPtr(lastHandle)
    End Function

    ''' <summary>Nonzero when the handle was open, 0 otherwise.</summary>
    Public Shared Function uart_Close(ByVal hPort As IntPtr) As Integer
        Return If(openPorts.Remove(hPort), 1, 0)
    End Function

    Private Shared Function Reach(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal chksum As Int16, ByVal timeout As UInt16, ByRef err As Integer) As HartModule
        Dim words As String() = Nothing
        err = ERR_PORT_NOT_OPEN
        If Not openPorts.TryGetValue(hPort, words) Then Return Nothing
        Reach = HartModule.Find(words(0), addr, CInt(words(1)), chksum)
        If Reach Is Nothing Then
            Thread.Sleep(timeout)
            err = ERR_TIMEOUT
        Else
            err = 0
        End If
    End Function

    Private Shared Function RangeCode(ByVal reading As Double) As Integer
        If reading < 4 Then Return UNDER_RANGE
        If reading > 20 Then Return OVER_RANGE
        Return 0
    End Function

    Private Shared Function ToF(ByVal reading As Double, ByRef value As Single) As Integer
        value = CSng(reading)
        Return RangeCode(reading)
    End Function

    ''' <summary>4..20 mA scaled to &amp;H0000..&amp;HFFFF, clamped.</summary>
    Private Shared Function ToH(ByVal reading As Double, ByRef value As UInt16) As Integer
        value = CUShort(Math.Max(0, Math.Min(65535, Math.Round((reading - 4) * 65535 / 16))))
        Return RangeCode(reading)
    End Function

    ''' <summary>Fills every channel; the lowest channel out of range decides the code.</summary>
    Private Shared Function AllChannels(ByVal fill As Func(Of Integer, Integer)) As Integer
        Dim code = 0
        For ch = 7 To 0 Step -1
            Dim c = fill(ch)
            If c <> 0 Then code = c
        Next
        Return code
    End Function

    Private Shared Sub Ascii(ByVal text As String, ByVal buffer As Byte())
        Dim bytes = Encoding.ASCII.GetBytes(text)
        Array.Copy(bytes, buffer, Math.Min(bytes.Length, buffer.Length))
    End Sub

    Public Shared Function hart_GetModuleName(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal name As Byte(), ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then Ascii(m.Text("name"), name)
        Return err
    End Function

    Public Shared Function hart_GetFwVersion(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal version As Byte(), ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then Ascii(m.Text("fw"), version)
        Return err
    End Function

    Public Shared Function hart_GetModRstSta(ByVal hPort As IntPtr, ByVal addr As Int16, ByRef sta As Byte, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then sta = m.ResetStatus()
        Return err
    End Function

    Public Shared Function hart_GetModInitSta(ByVal hPort As IntPtr, ByVal addr As Int16, ByRef sta As Byte, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then sta = CByte(m.Text("init"))
        Return err
    End Function

    Public Shared Function hart_GetModDBSta(ByVal hPort As IntPtr, ByVal addr As Int16, ByRef sta As Byte, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then sta = CByte(m.Text("db"))
        Return err
    End Function

    ''' <summary>Hands the frame to the module's HART loop; db gets the count of bytes that it
    ''' takes on the loop.</summary>
    Public Shared Function hart_Send(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal frame As HTSendFrame, ByRef db As Byte, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then db = m.Send(frame)
        Return err
    End Function

    ''' <summary>Sets frame to the field device's reply to the last frame sent.</summary>
    Public Shared Function hart_Recv(ByVal hPort As IntPtr, ByVal addr As Int16, ByRef frame As HTRecvFrame, ByRef db As Byte, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m Is Nothing Then Return err
        Dim reply = m.Receive()
        If reply Is Nothing Then Return ERR_NO_REPLY
        frame = reply
        db = reply.Rdatalen
        Return 0
    End Function

    Public Shared Function hart_GetWDTStatus(ByVal hPort As IntPtr, ByVal addr As Int16, ByRef sta As UInt16, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then sta = m.WdtStatus()
        Return err
    End Function

    Public Shared Function hart_RstWDTStatus(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then m.ResetWdt()
        Return err
    End Function

    ''' <summary>enable 0/1; time in tenths of a second.</summary>
    Public Shared Function hart_GetWDTConfig(ByVal hPort As IntPtr, ByVal addr As Int16, ByRef enable As Byte, ByRef time As Byte, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then
            enable = m.WdtEnable
            time = m.WdtTime
        End If
        Return err
    End Function

    Public Shared Function hart_SetWDTConfig(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal enable As Byte, ByVal time As Byte, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then
            m.WdtEnable = enable
            m.WdtTime = time
        End If
        Return err
    End Function

    ''' <summary>Channel 0's present input becomes the 4 mA point.</summary>
    Public Shared Function hart_SetZeroCal(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then m.SetZero()
        Return err
    End Function

    ''' <summary>Channel 0's present input becomes the 20 mA point.</summary>
    Public Shared Function hart_SetFullCal(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then m.SetFull()
        Return err
    End Function

    ''' <summary>sel 0 resets the low latches, nonzero the high ones, to the present readings.</summary>
    Public Shared Function hart_ClrAllChHLVal(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal sel As Byte, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then
            For ch = 0 To 7
                m.ClearLatch(sel, ch)
            Next
        End If
        Return err
    End Function

    Public Shared Function hart_ClrChHLVal(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal sel As Byte, ByVal ch As Byte, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m IsNot Nothing Then m.ClearLatch(sel, ch)
        Return err
    End Function

    Public Shared Function hart_ReadChHLfVal(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal sel As Byte, ByVal ch As Byte, ByRef value As Single, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m Is Nothing Then Return err
        Return ToF(m.Latch(sel, ch), value)
    End Function

    Public Shared Function hart_ReadChHLhVal(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal sel As Byte, ByVal ch As Byte, ByRef value As UInt16, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m Is Nothing Then Return err
        Return ToH(m.Latch(sel, ch), value)
    End Function

    Public Shared Function hart_ReadAllChHLfVal(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal sel As Byte, ByVal values As Single(), ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m Is Nothing Then Return err
        Return AllChannels(Function(ch) ToF(m.Latch(sel, ch), values(ch)))
    End Function

    Public Shared Function hart_ReadAllChHLhVal(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal sel As Byte, ByVal values As UInt16(), ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m Is Nothing Then Return err
        Return AllChannels(Function(ch) ToH(m.Latch(sel, ch), values(ch)))
    End Function

    Public Shared Function hart_ReadChfVal(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal ch As Byte, ByRef value As Single, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m Is Nothing Then Return err
        Return ToF(m.Reading(ch), value)
    End Function

    Public Shared Function hart_ReadChhVal(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal ch As Byte, ByRef value As UInt16, ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m Is Nothing Then Return err
        Return ToH(m.Reading(ch), value)
    End Function

    Public Shared Function hart_ReadAllfVal(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal values As Single(), ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m Is Nothing Then Return err
        Return AllChannels(Function(ch) ToF(m.Reading(ch), values(ch)))
    End Function

    Public Shared Function hart_ReadAllhVal(ByVal hPort As IntPtr, ByVal addr As Int16, ByVal values As UInt16(), ByVal chksum As Int16, ByVal timeout As UInt16) As Integer
        Dim err As Integer, m = Reach(hPort, addr, chksum, timeout, err)
        If m Is Nothing Then Return err
        Return AllChannels(Function(ch) ToH(m.Reading(ch), values(ch)))
    End Function
End Class
