' The form's jobs (../shared/JOBS.md), each driven through a real Form1 against the module
' stand-in of stubs/ICPDAS_HTIO, with a modules file that the test writes. Each test uses a port
' of its own, since a module keeps its state from its first call on.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a fresh instance per test, so each test gets its own Form1 and modules file. The
''' stub's modules and open ports are shared statics, though, so each test needs a port of its own.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' This is 12 mA on all eight channels. The stub's hex scaling gives (12-4)*65535/16 = 32767.5,
    ''' which Math.Round takes to the even 32768, shown as 8000.
    ''' </summary>
    Const Flat = "12,12,12,12,12,12,12,12"
    Private ReadOnly form As New Form1
    Private ReadOnly modulesFile As String = Path.GetTempFileName()

    Public Sub New()
        ' This must be set before any stub call, because HartModule reads this variable whenever
        ' it rereads the file. The variable is process-wide, another reason the tests run one at a
        ' time.
        Environment.SetEnvironmentVariable("HTIO_MODULES", modulesFile)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' This drops the test's handle from the stub's shared open-port table. If the test already
        ' closed the port, the click just shows NG.
        Click("btnClose")
        form.Dispose()
        File.Delete(modulesFile)
    End Sub

    ''' <summary>
    ''' The default baud rate matches the form's start-up choice. The stub's parser must strip the
    ''' trailing # comment. The stub uses only the first eight ma values.
    ''' </summary>
    Private Shared Function Line(ByVal port As String, ByVal addr As Integer, ByVal ma As String, Optional ByVal more As String = "baud=115200 checksum=0 wdt=0 wdttime=10") As String
        Return "port=" & port & " addr=" & addr & " " & more & " name=TEST-MOD fw=B2.10 init=1 db=0 hart=FE0102030405060708090A0B ma=" & ma & " # test"
    End Function

    Private Sub Modules(ParamArray lines As String())
        File.WriteAllLines(modulesFile, lines)
    End Sub

    Private Function Control(ByVal name As String) As Control
        Return form.Controls.Find(name, True)(0)
    End Function

    Private Sub Pick(ByVal name As String, ByVal index As Integer)
        CType(Control(name), ComboBox).SelectedIndex = index
    End Sub

    ''' <summary>
    ''' Trailing NULs are trimmed because the stub copies names and versions into fixed byte buffers
    ''' whose unused bytes stay zero.
    ''' </summary>
    Private Function Click(ByVal name As String) As String
        CType(Control(name), Button).PerformClick()
        Return Control("m_Show").Text.TrimEnd(ChrW(0))
    End Function

    Private Sub Open(ByVal port As Integer)
        Pick("m_CP", port - 1)
        Assert.Equal("Cmd_Status :  Open Com" & port & " OK", Click("btnOpen"))
    End Sub

    <Fact>
    Public Sub StartShowsDefaults()
        Dim cp = CType(Control("m_CP"), ComboBox), addr = CType(Control("m_Addr"), ComboBox)
        Dim slot = CType(Control("m_Slot"), ComboBox), timeout = CType(Control("m_TO"), ComboBox)
        Assert.Equal({255, "COM255", "COM1"}, {cp.Items.Count, cp.Items(254), cp.Text})
        Assert.Equal("1200 2400 4800 9600 19200 38400 57600 115200", String.Join(" ", CType(Control("m_BR"), ComboBox).Items.Cast(Of Object)))
        Assert.Equal("115200", Control("m_BR").Text)
        Assert.Equal({256, "255", False}, {addr.Items.Count, addr.Items(255), addr.Enabled})
        Assert.Equal({9, "1", True}, {slot.Items.Count, slot.Text, slot.Enabled})
        Assert.Equal({200, "1990", "100"}, {timeout.Items.Count, timeout.Items(199), timeout.Text})
        Assert.True(CType(Control("m_Disable"), RadioButton).Checked)
    End Sub

    <Fact>
    Public Sub OpenLocksAndCloseUnlocksTheSettings()
        Modules(Line("COM1", 257, Flat))
        Open(1)
        Assert.All({"m_CP", "m_BR", "m_Addr", "m_Slot", "m_TO", "m_Enable", "m_Disable"}, Sub(n) Assert.False(Control(n).Enabled))
        Assert.Equal("Cmd_Status :  Close Com1 OK", Click("btnClose"))
        Assert.All({"m_CP", "m_BR", "m_Slot", "m_TO", "m_Enable", "m_Disable"}, Sub(n) Assert.True(Control(n).Enabled))
        ' No open handle is left for the stub to remove, so uart_Close returns 0, which the form
        ' reports as NG.
        Assert.Equal("Cmd_Status :  Close Com1 NG", Click("btnClose"))
        Pick("m_CP", 8)
        ' COM9 is not in the modules file, so uart_Open returns -1 and the port box stays enabled.
        Assert.StartsWith("Cmd_Status :  Open Com9 NG", Click("btnOpen"))
        Assert.True(Control("m_CP").Enabled)
    End Sub

    <Fact>
    Public Sub AfterCloseTheNextPortIsAddressedAsItsBoxShows()
        ' Only COM2's module answers at address 0. Its name, SECOND, shows which module the
        ' reopened port reached.
        Modules(Line("COM1", 257, Flat), Line("COM2", 0, Flat).Replace("TEST-MOD", "SECOND"))
        Open(1)
        Click("btnClose")
        Assert.Equal({True, False}, {Control("m_Slot").Enabled, Control("m_Addr").Enabled})
        Open(2)
        Assert.Equal("Cmd_Status :  SECOND", Click("btnGetName"))
    End Sub

    <Fact>
    Public Sub IdentityOverTheChosenBaudRateAddressAndChecksum()
        Modules(Line("COM4", 5, Flat, "baud=9600 checksum=1 wdt=0 wdttime=10"))
        ' Baud index 3 is 9600. The module answers only when port, address, baud rate and checksum
        ' setting all match its line.
        Pick("m_BR", 3)
        Pick("m_Addr", 5)
        CType(Control("m_Enable"), RadioButton).Checked = True
        Open(4)
        Assert.Equal("Cmd_Status :  TEST-MOD", Click("btnGetName"))
        Assert.Equal("Cmd_Status :  B2.10", Click("btnFWVer"))
    End Sub

    <Fact>
    Public Sub FailingCallsShowTheirErrorCode()
        Modules(Line("COM12", 2, Flat))
        ' No port is open, so Reach fails with ERR_PORT_NOT_OPEN, 1.
        Assert.Equal("Cmd_Status :  hart_GetModuleName NG (ErrCode=1)", Click("btnGetName"))
        ' The module sits at address 2, so address 3 finds none. The stub sleeps for the timeout
        ' and returns ERR_TIMEOUT, 2.
        Pick("m_Addr", 3)
        Open(12)
        Assert.Equal("Cmd_Status :  hart_ReadChfVal NG (ErrCode=2)", Click("btnReadChfVal"))
    End Sub

    <Fact>
    Public Sub ModuleStatus()
        Modules(Line("COM5", 0, Flat))
        Open(5)
        ' The module powers on at this first call, so the first reset-status read gives 1 and
        ' every later read gives 0.
        Assert.Equal("Cmd_Status :  hart_GetModRstSta OK (Module has been reset)", Click("btnGetModRstSta"))
        Assert.Equal("Cmd_Status :  hart_GetModRstSta OK (Module doesn't reset)", Click("btnGetModRstSta"))
        Assert.Equal("Cmd_Status :  hart_GetModInitSta OK (Module is in Normal Mode)", Click("btnGetModInitSta"))
        Assert.Equal("Cmd_Status :  hart_GetModDBSta OK (Daughter Board is Connected)", Click("btnGetModDBSta"))
    End Sub

    <Fact>
    Public Sub HostWatchdogLatchesALateCallUntilReset()
        ' wdttime=1 means 0.1 s, so any gap of more than 100 ms between calls latches the
        ' watchdog.
        Modules(Line("COM6", 0, Flat, "baud=115200 checksum=0 wdt=1 wdttime=1"))
        Open(6)
        Assert.Equal("Cmd_Status :  hart_GetWDTStatus OK Host WDT: Enabled", Click("btn_hart_GetWDTStatus"))
        Threading.Thread.Sleep(300)
        ' Reach sees the 300 ms gap and sets the happened flag before the new configuration is
        ' stored. Status then shows the flag with the watchdog disabled.
        Assert.Equal("Cmd_Status :  hart_SetWDTConfig OK", Click("btnSetWDTConfig"))
        Assert.Equal("Cmd_Status :  hart_GetWDTConfig OK (WdtEnSta: 0, WdtTOVal: 0.8 sec)", Click("btn_hart_GetWDTConfig"))
        Assert.Equal("Cmd_Status :  hart_GetWDTStatus OK Host WDT: Disabled, Happened", Click("btn_hart_GetWDTStatus"))
        Assert.Equal("Cmd_Status :  hart_RstWDTStatus OK", Click("btn_hart_RstWDTStatus"))
        Assert.Equal("Cmd_Status :  hart_GetWDTStatus OK Host WDT: Disabled, No Happened", Click("btn_hart_GetWDTStatus"))
    End Sub

    <Fact>
    Public Sub HartCommandZeroIsAnsweredOnce()
        Modules(Line("COM7", 0, Flat))
        Open(7)
        Assert.Equal("Cmd_Status :  hart_Send OK", Click("btn_hart_Send"))
        ' The reply shows in a message box, which under Mono is one of the open forms.
        Dim shown As String = Nothing
        ' The message box is modal, so Click returns only once the box closes. This Windows Forms
        ' timer ticks inside the box's message loop on the same thread, reads its text and closes
        ' it.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot form).ToList()
                                        shown = CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box))
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
        Assert.Equal("Cmd_Status :  hart_Recv OK", Click("btn_hart_Recv"))
        closer.Stop()
        ' The delimiter is the sent one with bit 0x04 set. DLen 0x0E is the 12 data bytes from the
        ' hart field plus the two response-code bytes.
        Assert.Equal("Preamble: 5" & vbCrLf & "Delimiter: 0x06" & vbCrLf & "Addr: 0x80" & vbCrLf & "Cmd: 0" & vbCrLf & "DLen: 0x0E" & vbCrLf &
                     "ResCode: 0x0000" & vbCrLf & "Data: 0xFE_0x01_0x02_0x03_0x04_0x05_0x06_0x07_0x08_0x09_0x0A_0x0B_", shown)
        ' Receive hands out a reply only once, so a second receive gets ERR_NO_REPLY, 3.
        Assert.Equal("Cmd_Status :  hart_Recv NG (ErrCode=3)", Click("btn_hart_Recv"))
    End Sub

    <Fact>
    Public Sub AnalogInputsShowOutOfRangeValuesAndFollowTheFile()
        ' Channel 0: (4.5-4)*65535/16 = 2047.97, rounded to 0800. 3 mA clamps to 0000 and 21 mA to
        ' FFFF. Channel 3 makes the stub return UNDER_RANGE, yet the values still show.
        Modules(Line("COM8", 0, "4.5,12,20,3,21,12,12,12"))
        Open(8)
        Assert.Equal("Cmd_Status :  hart_ReadChfVal OK (CH0_LoVal: 4.500)", Click("btnReadChfVal"))
        Assert.Equal("Cmd_Status :  hart_ReadChhVal OK (CH0_LoVal: 0800)", Click("btnReadChhVal"))
        Assert.Equal("Cmd_Status :  AI_fVal: 4.500_12.000_20.000_3.000_21.000_12.000_12.000_12.000", Click("btnReadAllfVal"))
        Assert.Equal("Cmd_Status :  AI_hVal: 0800_8000_FFFF_0000_FFFF_8000_8000_8000", Click("btnReadAllhVal"))
        ' The stub rereads the file on every call, so the new 20.5 mA shows without reopening the
        ' port.
        Modules(Line("COM8", 0, "20.5," & Flat))
        Assert.Equal("Cmd_Status :  hart_ReadChfVal OK (CH0_LoVal: 20.500)", Click("btnReadChfVal"))
    End Sub

    <Fact>
    Public Sub LowLatchesHoldTheLowestReadingUntilCleared()
        Modules(Line("COM10", 0, Flat))
        Open(10)
        Assert.Equal("Cmd_Status :  hart_ReadChHLfVal OK (CH0_LoVal: 12.000)", Click("btnReadChHLfVal"))
        ' This call lowers channel 0's latch to 8 mA and channel 1's to 6 mA. 8 mA gives
        ' (8-4)*65535/16 = 16383.75, shown as 4000.
        Modules(Line("COM10", 0, "8,6," & Flat))
        Assert.Equal("Cmd_Status :  hart_ReadChHLhVal OK (CH0_LoVal: 0x4000)", Click("btnReadChHLhVal"))
        Modules(Line("COM10", 0, Flat))
        Assert.Equal("Cmd_Status :  AI_LofVal: 8.000_6.000_12.000_12.000_12.000_12.000_12.000_12.000", Click("btnReadAllChHLfVal"))
        ' Channel 0's low latch goes back to its present 12 mA, while channel 1 keeps 6 mA:
        ' (6-4)*65535/16 = 8191.875, shown as 2000.
        Assert.Equal("Cmd_Status :  hart_ClrChHLVal OK (CH=0)", Click("btnClrChHLVal"))
        Assert.Equal("Cmd_Status :  AI_LohVal: 0x8000_2000_8000_8000_8000_8000_8000_8000", Click("btnReadAllChHLhVal"))
        Assert.Equal("Cmd_Status :  hart_ClrAllChHLVal OK", Click("btnClrAllChHLVal"))
        Assert.Equal("Cmd_Status :  AI_LohVal: 0x8000_8000_8000_8000_8000_8000_8000_8000", Click("btnReadAllChHLhVal"))
    End Sub

    <Fact>
    Public Sub CalibrationTakesChannelZerosInput()
        ' Zero becomes channel 0's 4.5 mA, so Reading gives 4 + (4.5-4.5)*16/(20-4.5) = 4.
        Modules(Line("COM11", 0, "4.5," & Flat))
        Open(11)
        Assert.Equal("Cmd_Status :  hart_SetZeroCal OK", Click("btnSetZeroCal"))
        Assert.Equal("Cmd_Status :  hart_ReadChfVal OK (CH0_LoVal: 4.000)", Click("btnReadChfVal"))
        ' Full becomes 19.5 mA, so Reading gives 4 + (19.5-4.5)*16/(19.5-4.5) = 20.
        Modules(Line("COM11", 0, "19.5," & Flat))
        Assert.Equal("Cmd_Status :  hart_SetFullCal OK", Click("btnSetFullCal"))
        Assert.Equal("Cmd_Status :  hart_ReadChfVal OK (CH0_LoVal: 20.000)", Click("btnReadChfVal"))
    End Sub
End Class
