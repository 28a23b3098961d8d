' Drives a HART module over a serial port through the ICPDAS_HTIO SDK from a Windows form. The
' user picks COM port, baud rate, address or slot, timeout and checksum mode, opens the port, then
' presses buttons that each make one SDK call and report the result. Selection handlers copy each
' combo box choice into form fields, and every command handler passes the same hPort, iAddr,
' ichksum and iTimeout to its call. Open must come first: it stores the handle, locks the settings
' and, on COM1, replaces the address with a slot-based value; Close undoes this.
Option Explicit On 

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Text
Imports ICPDAS_HTIO
Imports ICPDAS_HTIO.HTIO_SDK
Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The COM number that selects the slot path: the address box is disabled, the slot box is
    ''' enabled, and at open the address becomes the slot plus 256.
    ''' </summary>
    Const BACKPLANE_PORT = 1
    ''' <summary>
    ''' Sizes every all-channel buffer. The display code formats exactly indices 0 to 7, so changing
    ''' this also means changing those strings.
    ''' </summary>
    Const MAX_CHANNEL = 8
    Const HISTATE = 1
    Const LOSTATE = 0
    ''' <summary>
    ''' The 1-based COM number, set from the port list index plus one. COM1 is list index 0.
    ''' </summary>
    Dim port As Byte
    ''' <summary>
    ''' Shared result of the last SDK call. Command handlers treat 0 as success, and some also
    ''' accept 19 or 20; uart_Close uses 0 as failure instead.
    ''' </summary>
    Dim ret As Integer
    Dim baudrate As UInt32
    Dim iTimeout As UInt16
    ''' <summary>
    ''' The address passed to every SDK call. It comes from the address list, but while COM1 is open
    ''' it holds the slot plus 256, so slot 1 gives 257.
    ''' </summary>
    Dim iAddr As Int16
    ''' <summary>
    ''' Checksum mode passed to every SDK call: 1 after the enable radio changes, 0 after the
    ''' disable radio changes.
    ''' </summary>
    Dim ichksum As Int16
    Dim islot As Int16
    ''' <summary>
    ''' One frame object shared by Send and Recv. Send fills its send part; Recv overwrites its
    ''' receive part, which the display then reads.
    ''' </summary>
    Dim HartFrame As New ICPDAS_HTIO.HTFrame
    ''' <summary>
    ''' Handle from uart_Open, or IntPtr.Zero before any open and after a successful close.
    ''' </summary>
    Dim hPort As IntPtr

    ''' <summary>
    ''' Shows a modal box with no title or icon. Only the Recv handler uses it, because a decoded
    ''' frame is multi-line and too long for the status label.
    ''' </summary>
    Private Sub ShowMsg(ByVal Msg As String)
        MessageBox.Show(Msg, "", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
    End Sub
    ''' <summary>
    ''' Replaces the status label text, so only the latest command's result stays visible.
    ''' </summary>
    Private Sub Show_CmdStatus(ByVal Res As String)
        m_Show.Text = "Cmd_Status :  " & Res
    End Sub

#Region " Constructor and Main "

    Public Sub New()
        MyBase.New()

        '
        ' Required for Windows Form Designer support.
        '
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Runs the message loop on the form's default instance. That instance is the same object whose
    ''' fields the handlers share.
    ''' </summary>
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(My.Forms.Form1)
    End Sub

#End Region

    ''' <summary>
    ''' Fills the combo boxes and sets their initial selections. Each SelectedIndex assignment
    ''' raises that box's SelectedIndexChanged handler, which is what first sets port, baudrate,
    ''' iAddr, islot and iTimeout.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ii As Short = 1
        '
        ' Max com port number is 256, max address number is 256
        '
        ' Com port
        While ii <= 255
            m_CP.Items.Add("COM" + ii.ToString())
            ii = ii + 1
        End While
        ' Selecting COM1 runs the port handler with port = 1, the backplane case. That disables
        ' the address box and enables the slot box.
        m_CP.SelectedIndex = 0
        ' Baudrate
        m_BR.SelectedIndex = 7 '0~7: 1200, 2400, 4800, 9600, 19200, 38400, 57600, 115200
        ' Address
        ii = 0
        ' The address list holds 0 to 255, so each item's index equals its value. The address
        ' handler relies on this when it reads SelectedIndex instead of the text.
        While ii <= 255
            m_Addr.Items.Add(ii.ToString())
            ii = ii + 1
        End While
        m_Addr.SelectedIndex = 0
        ' Disabled because the initial port is COM1, which uses slots. The port handler enables it
        ' again for other ports.
        m_Addr.Enabled = False

        ' Slot
        m_Slot.SelectedIndex = 1
        m_Slot.Enabled = True

        ' Timeout
        ii = 0
        ' 200 timeout choices from 0 to 1990 in steps of 10. Index 10 is "100", which becomes the
        ' initial iTimeout.
        While ii <= 199
            m_TO.Items.Add((ii * 10).ToString())
            ii = ii + 1
        End While
        m_TO.SelectedIndex = 10

        ' Checking the disable radio raises its handler, so ichksum starts at 0 before any command
        ' runs.
        m_Disable.Checked = True
        ' Zero marks that no port is open yet. Open compares the result of uart_Open with -1, not
        ' with Zero.
        hPort = IntPtr.Zero
    End Sub

    Private Sub m_Enable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_Enable.CheckedChanged
        ichksum = 1
    End Sub
    Private Sub m_Disable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_Disable.CheckedChanged
        ichksum = 0
    End Sub

    ''' <summary>
    ''' Maps the list index to a COM number and chooses which of address or slot the user may edit.
    ''' Close also calls this handler to restore the right enabled state.
    ''' </summary>
    Private Sub m_CP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_CP.SelectedIndexChanged
        '
        ' m_CP : COM Port
        ' Get COM port number
        '
        port = m_CP.SelectedIndex + 1
        ' Only this branch enables the slot box. Close does not enable it directly and relies on
        ' this call instead.
        If port = BACKPLANE_PORT Then ' COM1 = HTPort
            m_Addr.Enabled = False
            m_Slot.Enabled = True
        Else
            m_Addr.Enabled = True
            m_Slot.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Parses the selected text as a number, so every baud list entry must be plain digits.
    ''' </summary>
    Private Sub m_BR_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_BR.SelectedIndexChanged
        '
        ' m_BR : Baudrate
        '
        baudrate = Convert.ToUInt32(m_BR.Text)
    End Sub

    ''' <summary>
    ''' Uses the list index as the address, which matches the text because the list runs 0 to 255.
    ''' </summary>
    Private Sub m_Addr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_Addr.SelectedIndexChanged
        '
        ' m_Addr : HART module address
        '
        iAddr = m_Addr.SelectedIndex

    End Sub

    ''' <summary>
    ''' The slot number is the list index. It becomes the address only when the port is opened on
    ''' COM1.
    ''' </summary>
    Private Sub m_Slot_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_Slot.SelectedIndexChanged
        '
        ' HTPort : Slot number
        '
        islot = m_Slot.SelectedIndex
    End Sub

    ''' <summary>
    ''' Parses the selected text, for example "100" gives 100. The list stops at 1990, so the value
    ''' fits in UInt16.
    ''' </summary>
    Private Sub m_TO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_TO.SelectedIndexChanged
        '
        ' iTimeout : Communication time out
        '
        iTimeout = Convert.ToUInt16(m_TO.Text)
    End Sub

    ''' <summary>
    ''' Builds a settings string such as "COM3,115200,N,8,1" from port and baudrate, and passes it
    ''' to uart_Open as ASCII bytes.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click

        '
        ' COM port open
        '
        hPort = uart_Open(System.Text.Encoding.ASCII.GetBytes("COM" & port & "," & baudrate & ",N,8,1"))

        '
        ' Open result checking (hPort = -1 is NG)
        '
        If hPort = CType(-1, IntPtr) Then
            ' On failure hPort stays -1. The settings remain editable so the user can change them
            ' and try again.
            Show_CmdStatus("Open Com" & port & " NG (ErrCode:" & hPort.ToString() & ")")
        Else
            Show_CmdStatus("Open Com" & port & " OK")
            '
            ' Disable all configuration item after COM opend
            '
            m_CP.Enabled = False
            m_BR.Enabled = False
            m_Addr.Enabled = False
            m_Slot.Enabled = False
            m_TO.Enabled = False
            m_Disable.Enabled = False
            m_Enable.Enabled = False
            btnOpen.Enabled = False

            ' On COM1 the address is computed once here from the slot, for example slot 2 gives
            ' 258. The slot box is now disabled, so it cannot drift until close.
            If port = BACKPLANE_PORT Then
                iAddr = islot + 256
            End If

        End If

    End Sub

    ''' <summary>
    ''' Closes the handle and, when that succeeds, unlocks the settings. Here a return value of 0
    ''' means the close failed, so the form stays locked.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ret = uart_Close(hPort)

        If ret = 0 Then
            Show_CmdStatus("Close Com" & port & " NG")
        Else
            Show_CmdStatus("Close Com" & port & " OK")

            ' Resetting the handle ensures later command calls do not reuse a handle that has been
            ' closed.
            hPort = IntPtr.Zero
            '
            ' Enable configuration item for changing after COM close.
            '
            m_CP.Enabled = True
            m_BR.Enabled = True
            ' Re-runs the port handler so the address and slot boxes are enabled to match the
            ' selected port.
            m_CP_SelectedIndexChanged(sender, e)
            ' Restores iAddr from the address list. Open may have replaced it with slot plus 256,
            ' and that value must not carry over to a later open on a different port.
            iAddr = m_Addr.SelectedIndex
            m_TO.Enabled = True
            m_Disable.Enabled = True
            m_Enable.Enabled = True
            btnOpen.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Reads the module name into a 17-byte buffer (upper bound 16). All 17 bytes are decoded as
    ''' ASCII, so any unused bytes appear in the text as they are.
    ''' </summary>
    Private Sub btnGetName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetName.Click
        Dim ModName(16) As Byte

        ret = hart_GetModuleName(hPort, iAddr, ModName, ichksum, iTimeout)
        ' A nonzero ret converts to True, so any error code takes the failure branch.
        If ret Then
            Show_CmdStatus("hart_GetModuleName NG (ErrCode=" + ret.ToString + ")")
        Else
            Show_CmdStatus(System.Text.Encoding.ASCII.GetString(ModName, 0, ModName.Length))
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the name read: 17 bytes are passed in, and all of them are decoded.
    ''' </summary>
    Private Sub btnFWVer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFWVer.Click
        Dim FWVersion(16) As Byte

        ret = hart_GetFwVersion(hPort, iAddr, FWVersion, ichksum, iTimeout)
        If ret Then
            Show_CmdStatus("hart_GetFwVersion NG (ErrCode=" + ret.ToString + ")")
        Else
            Show_CmdStatus(System.Text.Encoding.ASCII.GetString(FWVersion, 0, FWVersion.Length))
        End If
    End Sub
    ''' <summary>
    ''' Reads one status byte. Any nonzero value is reported as "has been reset".
    ''' </summary>
    Private Sub btnGetModRstSta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetModRstSta.Click
        Dim iSta As Byte
        ret = hart_GetModRstSta(hPort, iAddr, iSta, ichksum, iTimeout)

        If ret Then
            Show_CmdStatus("hart_GetModRstSta NG (ErrCode=" + ret.ToString + ")")
        Else
            If iSta > 0 Then
                Show_CmdStatus("hart_GetModRstSta OK (Module has been reset)")
            Else
                Show_CmdStatus("hart_GetModRstSta OK (Module doesn't reset)")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Any nonzero status is reported as Normal Mode, and zero as Init Mode.
    ''' </summary>
    Private Sub btnGetModInitSta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetModInitSta.Click
        Dim iSta As Byte
        ret = hart_GetModInitSta(hPort, iAddr, iSta, ichksum, iTimeout)

        If ret Then
            Show_CmdStatus("hart_GetModInitSta NG (ErrCode=" + ret.ToString + ")")
        Else
            If iSta > 0 Then
                Show_CmdStatus("hart_GetModInitSta OK (Module is in Normal Mode)")
            Else
                Show_CmdStatus("hart_GetModInitSta OK (Module is in Init Mode)")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Here the sense is reversed: nonzero means the daughter board is disconnected, and zero means
    ''' connected.
    ''' </summary>
    Private Sub btnGetModDBSta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetModDBSta.Click
        Dim iSta As Byte
        ret = hart_GetModDBSta(hPort, iAddr, iSta, ichksum, iTimeout)

        If ret Then
            Show_CmdStatus("hart_GetModDBSta NG (ErrCode=" + ret.ToString + ")")
        Else
            If iSta > 0 Then
                Show_CmdStatus("hart_GetModDBSta OK (Daughter Board is Disconnected)")
            Else
                Show_CmdStatus("hart_GetModDBSta OK (Daughter Board is Connected)")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends a fixed frame built from constant values, with SdataLen 0 so no data bytes follow the
    ''' command. The frame stays in HartFrame for later use.
    ''' </summary>
    Private Sub btn_hart_Send_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_hart_Send.Click
        Dim db As Byte
        HartFrame.objHTSendFrame.preamble = &H5
        HartFrame.objHTSendFrame.delimeter = &H2
        HartFrame.objHTSendFrame.addr(0) = &H80
        HartFrame.objHTSendFrame.cmd = &H0
        HartFrame.objHTSendFrame.SdataLen = 0

        ret = hart_Send(hPort, iAddr, HartFrame.objHTSendFrame, db, ichksum, iTimeout)
        If ret Then
            Show_CmdStatus("hart_Send NG (ErrCode=" + ret.ToString() + ")")
        Else
            Show_CmdStatus("hart_Send OK")
        End If

    End Sub

    ''' <summary>
    ''' Receives into the shared frame and decodes it field by field in a message box. The byte jnk
    ''' is passed in but never read afterwards.
    ''' </summary>
    Private Sub btn_hart_Recv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_hart_Recv.Click
        Dim jnk As Byte
        ret = hart_Recv(hPort, iAddr, HartFrame.objHTRecvFrame, jnk, ichksum, iTimeout)
        If ret Then
            Show_CmdStatus("hart_Recv NG (ErrCode=" + ret.ToString() + ")")
        Else
            Show_CmdStatus("hart_Recv OK")
            Dim indexj As Integer
            Dim strMsg As String

            ' Bit 7 of the delimiter chooses the layout: 0x86 shows five address bytes, while 0x06
            ' shows only addr(0).
            If (HartFrame.objHTRecvFrame.delimeter >> 7) And &H1 Then
                strMsg = "Preamble: " + HartFrame.objHTRecvFrame.preamble.ToString() + vbCrLf + "Delimiter: " + _
                         "0x" + HartFrame.objHTRecvFrame.delimeter.ToString("X02").ToUpper + vbCrLf + "Addr: " + _
                         "0x" + HartFrame.objHTRecvFrame.addr(0).ToString("X02").ToUpper + "_" + _
                         "0x" + HartFrame.objHTRecvFrame.addr(1).ToString("X02").ToUpper + "_" + _
                         "0x" + HartFrame.objHTRecvFrame.addr(2).ToString("X02").ToUpper + "_" + _
                         "0x" + HartFrame.objHTRecvFrame.addr(3).ToString("X02").ToUpper + "_" + _
                         "0x" + HartFrame.objHTRecvFrame.addr(4).ToString("X02").ToUpper + vbCrLf + _
                         "Cmd: " + HartFrame.objHTRecvFrame.cmd.ToString() + vbCrLf + _
                         "DLen: " + "0x" + HartFrame.objHTRecvFrame.Rdatalen.ToString("X02").ToUpper + vbCrLf + _
                         "ResCode: " + "0x" + HartFrame.objHTRecvFrame.response_code.ToString("X04").ToUpper + vbCrLf + _
                         "Data: "

                ' Lists two fewer bytes than Rdatalen. For example, Rdatalen 0x0A lists data(0) to
                ' data(7).
                For indexj = 0 To HartFrame.objHTRecvFrame.Rdatalen - 3
                    strMsg += "0x" + HartFrame.objHTRecvFrame.data(indexj).ToString("X02").ToUpper + "_"
                Next
                ShowMsg(strMsg)
            Else
                strMsg = "Preamble: " + HartFrame.objHTRecvFrame.preamble.ToString + vbCrLf + "Delimiter: " + _
                         "0x" + HartFrame.objHTRecvFrame.delimeter.ToString("X02").ToUpper + vbCrLf + "Addr: " + _
                         "0x" + HartFrame.objHTRecvFrame.addr(0).ToString("X02").ToUpper + vbCrLf + _
                         "Cmd: " + HartFrame.objHTRecvFrame.cmd.ToString + vbCrLf + _
                         "DLen: " + "0x" + HartFrame.objHTRecvFrame.Rdatalen.ToString("X02").ToUpper + vbCrLf + _
                         "ResCode: " + "0x" + HartFrame.objHTRecvFrame.response_code.ToString("X04").ToUpper + vbCrLf + _
                         "Data: "

                ' Same count as the five-byte case: Rdatalen minus 2 bytes are listed.
                For indexj = 0 To HartFrame.objHTRecvFrame.Rdatalen - 3
                    strMsg += "0x" + HartFrame.objHTRecvFrame.data(indexj).ToString("X02").ToUpper + "_"
                Next

                ShowMsg(strMsg)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Decodes two bits of the status word. Bit 2 is reported only when bit 7 is clear: 0x84 shows
    ''' just "Enabled", and 0x04 shows "Disabled, Happened".
    ''' </summary>
    Private Sub btn_hart_GetWDTStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_hart_GetWDTStatus.Click
        Dim iSta As UInt16
        Dim msg As String
        ret = hart_GetWDTStatus(hPort, iAddr, iSta, ichksum, iTimeout)

        If ret Then
            Show_CmdStatus("hart_GetWDTStatus NG (ErrCode=" + ret.ToString() + ")")
        Else
            msg = "hart_GetWDTStatus OK "
            If ((iSta >> 7) And &H1) > 0 Then
                msg += "Host WDT: Enabled"
            Else
                msg += "Host WDT: Disabled"

                If ((iSta >> 2) And &H1) > 0 Then
                    msg += ", Happened"
                Else
                    msg += ", No Happened"
                End If
            End If
            Show_CmdStatus(msg)
        End If
    End Sub

    ''' <summary>
    ''' Issues the reset with no data in either direction. Only ret is checked.
    ''' </summary>
    Private Sub btn_hart_RstWDTStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_hart_RstWDTStatus.Click
        ret = hart_RstWDTStatus(hPort, iAddr, ichksum, iTimeout)
        If ret Then
            Show_CmdStatus("hart_RstWDTStatus NG (ErrCode=" + ret.ToString + ")")
        Else
            Show_CmdStatus("hart_RstWDTStatus OK")
        End If
    End Sub

    ''' <summary>
    ''' The timeout byte counts tenths of a second, so woTv 25 is shown as "2.5 sec". wEn is shown
    ''' as a raw number.
    ''' </summary>
    Private Sub btn_hart_GetWDTConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_hart_GetWDTConfig.Click
        Dim wEn As Byte
        Dim woTv As Byte

        ret = hart_GetWDTConfig(hPort, iAddr, wEn, woTv, ichksum, iTimeout)
        If ret Then
            Show_CmdStatus("hart_GetWDTConfig NG (ErrCode=" + ret.ToString() + ")")
        Else
            Show_CmdStatus("hart_GetWDTConfig OK (WdtEnSta: " + wEn.ToString + ", WdtTOVal: " + (woTv * 0.1).ToString("f1") + " sec)")
        End If
    End Sub

    ''' <summary>
    ''' Writes fixed settings: enable 0 and timeout byte 8. By the reading formula above, that value
    ''' reads back as 0.8 sec.
    ''' </summary>
    Private Sub btnSetWDTConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetWDTConfig.Click
        Dim wEn As Byte = &H0
        Dim woTv As Byte = &H8

        ret = hart_SetWDTConfig(hPort, iAddr, wEn, woTv, ichksum, iTimeout)
        If ret Then
            Show_CmdStatus("hart_SetWDTConfig NG (ErrCode=" + ret.ToString + ")")
        Else
            Show_CmdStatus("hart_SetWDTConfig OK")
        End If
    End Sub

    ''' <summary>
    ''' Zero and full calibration each take only the address, checksum mode and timeout. Only ret is
    ''' checked.
    ''' </summary>
    Private Sub btnSetZeroCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetZeroCal.Click
        ret = hart_SetZeroCal(hPort, iAddr, ichksum, iTimeout)
        If ret Then
            Show_CmdStatus("hart_SetZeroCal NG (ErrCode=" + ret.ToString + ")")
        Else
            Show_CmdStatus("hart_SetZeroCal OK")
        End If
    End Sub

    Private Sub btnSetFullCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetFullCal.Click
        ret = hart_SetFullCal(hPort, iAddr, ichksum, iTimeout)
        If ret Then
            Show_CmdStatus("hart_SetFullCal NG (ErrCode=" + ret.ToString + ")")
        Else
            Show_CmdStatus("hart_SetFullCal OK")
        End If
    End Sub

    ''' <summary>
    ''' Clears the stored limit values of all channels for the LOSTATE choice.
    ''' </summary>
    Private Sub btnClrAllChHLVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClrAllChHLVal.Click
        Dim iHiLo As Byte = LOSTATE
        ret = hart_ClrAllChHLVal(hPort, iAddr, iHiLo, ichksum, iTimeout)
        If ret Then
            Show_CmdStatus("hart_ClrAllChHLVal NG (ErrCode=" + ret.ToString() + ")")
        Else
            Show_CmdStatus("hart_ClrAllChHLVal OK")
        End If
    End Sub

    Private Sub btnClrChHLVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClrChHLVal.Click
        Dim iChannel As Byte = &H0
        Dim iHiLo As Byte = LOSTATE

        ' Clears channel 0, the fixed value of iChannel, with iHiLo at LOSTATE. The status text
        ' echoes the channel.
        ret = hart_ClrChHLVal(hPort, iAddr, iHiLo, iChannel, ichksum, iTimeout)
        If ret Then
            Show_CmdStatus("hart_ClrChHLVal NG (ErrCode=" + ret.ToString() + ")")
        Else
            Show_CmdStatus("hart_ClrChHLVal OK (CH=" + iChannel.ToString + ")")
        End If
    End Sub

    ''' <summary>
    ''' Reads one limit as a float for channel 0. Return codes 19 and 20 still show the value, the
    ''' same as 0.
    ''' </summary>
    Private Sub btnReadChHLfVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadChHLfVal.Click
        Dim iChannel As Byte = &H0
        Dim iHiLo As Byte = LOSTATE : Dim value As Single
        value = 0

        ret = hart_ReadChHLfVal(hPort, iAddr, iHiLo, iChannel, value, ichksum, iTimeout)
        ' The three comparisons are combined with And on Booleans, so all three are evaluated.
        ' Only a code other than 0, 19 or 20 counts as failure.
        If ret <> 0 And ret <> 19 And ret <> 20 Then
            Show_CmdStatus("hart_ReadChHLfVal NG (ErrCode=" + ret.ToString() + ")")
        Else
            ' One variable holds either limit. The label follows iHiLo after the call: nonzero is
            ' shown as the high value, zero as the low value.
            If iHiLo > 0 Then
                Show_CmdStatus("hart_ReadChHLfVal OK (CH" + iChannel.ToString + "_HiVal: " + value.ToString("f3") + ")")
            Else
                Show_CmdStatus("hart_ReadChHLfVal OK (CH" + iChannel.ToString + "_LoVal: " + value.ToString("f3") + ")")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same as the float read, but the limit is a 16-bit raw value shown as four hex digits, for
    ''' example 1234 is shown as 0x04D2.
    ''' </summary>
    Private Sub btnReadChHLhVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadChHLhVal.Click
        Dim iChannel As Byte = &H0
        Dim iHiLo As Byte = LOSTATE : Dim value As UInt16
        value = 0

        ret = hart_ReadChHLhVal(hPort, iAddr, iHiLo, iChannel, value, ichksum, iTimeout)
        If ret <> 0 And ret <> 19 And ret <> 20 Then
            Show_CmdStatus("hart_ReadChHLhVal NG (ErrCode=" + ret.ToString() + ")")
        Else
            If iHiLo > 0 Then
                Show_CmdStatus("hart_ReadChHLhVal OK (CH" + iChannel.ToString + "_HiVal: 0x" + value.ToString("X04") + ")")
            Else
                Show_CmdStatus("hart_ReadChHLhVal OK (CH" + iChannel.ToString + "_LoVal: 0x" + value.ToString("X04") + ")")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads one limit for all channels into eight floats. The label prefix follows iHiLo after the
    ''' call, and the values are joined with underscores to three decimals.
    ''' </summary>
    Private Sub btnReadAllChHLfVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadAllChHLfVal.Click
        Dim values(MAX_CHANNEL - 1) As Single
        Dim iHiLo As Byte = LOSTATE

        ret = hart_ReadAllChHLfVal(hPort, iAddr, iHiLo, values, ichksum, iTimeout)
        If ret <> 0 And ret <> 19 And ret <> 20 Then
            Show_CmdStatus("hart_ReadAllChHLfVal NG (ErrCode=" + ret.ToString() + ")")
        Else
            Dim strMsg As String
            If iHiLo > 0 Then
                strMsg = "AI_HifVal: "
            Else
                strMsg = "AI_LofVal: "
            End If
            strMsg += values(0).ToString("f3") + "_" + _
                      values(1).ToString("f3") + "_" + _
                      values(2).ToString("f3") + "_" + _
                      values(3).ToString("f3") + "_" + _
                      values(4).ToString("f3") + "_" + _
                      values(5).ToString("f3") + "_" + _
                      values(6).ToString("f3") + "_" + _
                      values(7).ToString("f3")

            Show_CmdStatus(strMsg)

        End If

    End Sub

    ''' <summary>
    ''' Raw 16-bit version of the all-channel limit read. Each value is four hex digits, and only
    ''' the first value carries the 0x prefix.
    ''' </summary>
    Private Sub btnReadAllChHLhVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadAllChHLhVal.Click
        Dim values(MAX_CHANNEL - 1) As UInt16
        Dim iHiLo As Byte = LOSTATE

        ret = hart_ReadAllChHLhVal(hPort, iAddr, iHiLo, values, ichksum, iTimeout)
        If ret <> 0 And ret <> 19 And ret <> 20 Then
            Show_CmdStatus("hart_ReadAllChHLhVal NG (ErrCode=" + ret.ToString() + ")")
        Else
            Dim strMsg As String

            If iHiLo > 0 Then
                strMsg = "AI_HihVal: 0x"
            Else
                strMsg = "AI_LohVal: 0x"
            End If
            strMsg += values(0).ToString("X04") + "_" + _
                      values(1).ToString("X04") + "_" + _
                      values(2).ToString("X04") + "_" + _
                      values(3).ToString("X04") + "_" + _
                      values(4).ToString("X04") + "_" + _
                      values(5).ToString("X04") + "_" + _
                      values(6).ToString("X04") + "_" + _
                      values(7).ToString("X04")

            Show_CmdStatus(strMsg)

        End If

    End Sub

    ''' <summary>
    ''' Reads the current float value of channel 0. It uses the same success rule of 0, 19 or 20.
    ''' </summary>
    Private Sub btnReadChfVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadChfVal.Click
        Dim iChannel As Byte = &H0
        Dim value As Single = 0.0

        ret = hart_ReadChfVal(hPort, iAddr, iChannel, value, ichksum, iTimeout)
        If ret <> 0 And ret <> 19 And ret <> 20 Then
            Show_CmdStatus("hart_ReadChfVal NG (ErrCode=" + ret.ToString() + ")")
        Else
            Show_CmdStatus("hart_ReadChfVal OK (CH" + iChannel.ToString + "_LoVal: " + value.ToString("f3") + ")")
        End If

    End Sub

    ''' <summary>
    ''' Raw 16-bit current value of channel 0, shown as four hex digits without a 0x prefix.
    ''' </summary>
    Private Sub btnReadChhVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadChhVal.Click
        Dim iChannel As Byte = &H0
        Dim value As UInt16 = 0

        ret = hart_ReadChhVal(hPort, iAddr, iChannel, value, ichksum, iTimeout)
        If ret <> 0 And ret <> 19 And ret <> 20 Then
            Show_CmdStatus("hart_ReadChhVal NG (ErrCode=" + ret.ToString() + ")")
        Else
            Show_CmdStatus("hart_ReadChhVal OK (CH" + iChannel.ToString + "_LoVal: " + value.ToString("X04") + ")")
        End If

    End Sub

    ''' <summary>
    ''' Reads current float values for all eight channels, indices 0 to 7 of a MAX_CHANNEL buffer,
    ''' and shows them to three decimals.
    ''' </summary>
    Private Sub btnReadAllfVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadAllfVal.Click
        Dim values(MAX_CHANNEL - 1) As Single

        ret = hart_ReadAllfVal(hPort, iAddr, values, ichksum, iTimeout)
        If ret <> 0 And ret <> 19 And ret <> 20 Then
            Show_CmdStatus("hart_ReadAllfVal NG (ErrCode=" + ret.ToString() + ")")
        Else
            Dim strMsg As String

            strMsg = "AI_fVal: "
            strMsg += values(0).ToString("f3") + "_" + _
                      values(1).ToString("f3") + "_" + _
                      values(2).ToString("f3") + "_" + _
                      values(3).ToString("f3") + "_" + _
                      values(4).ToString("f3") + "_" + _
                      values(5).ToString("f3") + "_" + _
                      values(6).ToString("f3") + "_" + _
                      values(7).ToString("f3")

            Show_CmdStatus(strMsg)

        End If

    End Sub

    ''' <summary>
    ''' Raw 16-bit current values for all eight channels, each shown as four hex digits joined by
    ''' underscores.
    ''' </summary>
    Private Sub btnReadAllhVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadAllhVal.Click
        Dim values(MAX_CHANNEL - 1) As UInt16

        ret = hart_ReadAllhVal(hPort, iAddr, values, ichksum, iTimeout)
        If ret <> 0 And ret <> 19 And ret <> 20 Then
            Show_CmdStatus("hart_ReadAllhVal NG (ErrCode=" + ret.ToString() + ")")
        Else
            Dim strMsg As String

            strMsg = "AI_hVal: "
            strMsg += values(0).ToString("X04") + "_" + _
                      values(1).ToString("X04") + "_" + _
                      values(2).ToString("X04") + "_" + _
                      values(3).ToString("X04") + "_" + _
                      values(4).ToString("X04") + "_" + _
                      values(5).ToString("X04") + "_" + _
                      values(6).ToString("X04") + "_" + _
                      values(7).ToString("X04")

            Show_CmdStatus(strMsg)

        End If

    End Sub

End Class
