' Configures and reads a sensor over a serial port from one WinForms form. Connect opens the port
' and sends a probe at each of five baud rates in turn, and Timer1 ticks collect the answer or
' move on to the next rate when none came. Every frame starts with three fixed header bytes and a
' command code, written one byte at a time from BTOS. The field command remembers which request is
' pending, and reply gathers answer text until ReceivedText sees the length that command expects
' and hands it to command_check. Read fills the setup controls, Write sends them back as a 21-byte
' frame, and Get Distance draws the level. The Validating handlers keep entered values in range
' and disable Get Distance whenever a setting differs from what was last read or written.
Imports System.IO.Ports
''' <summary>
''' All protocol state lives in form-level fields, so the order of clicks matters: Read needs a
''' successful probe first, and Write and Get Distance need an answered Read, because only
''' command_check enables them.
''' </summary>
Public Class Form1
    Dim b_model As Byte 'Internal parameter
    Dim check_connect As Byte
    ''' <summary>
    ''' Index of the baud rate being probed: 1 to 5 pick 9600 to 115200, and 6 ends the probe as
    ''' failed and resets it to 1.
    ''' </summary>
    Dim send_try As Byte
    ''' <summary>
    ''' Gathers answer text since the last request. Each request clears it first, and ReceivedText
    ''' compares its length with what the pending command expects.
    ''' </summary>
    Dim reply As String
    ''' <summary>
    ''' Rate code the sensor uses now: 30, 40, 50, 60 or 70 for 9600, 19200, 38400, 57600 or 115200.
    ''' The same codes travel in the setup frame, so a Read that reports code 50 leaves the form at
    ''' 38400.
    ''' </summary>
    Dim baud_rate As Byte
    ''' <summary>
    ''' Rate code chosen in cmbBaud for Write. It becomes baud_rate only after the Write frame has
    ''' been sent at the old rate.
    ''' </summary>
    Dim new_baud_rate As Byte


    ''' <summary>
    ''' High and low bytes of the four 16-bit distances, as carried in the setup frame in both
    ''' directions: value = msb * 256 + lsb.
    ''' </summary>
    Dim empty_msb As Byte
    Dim empty_lsb As Byte
    Dim full_msb As Byte
    Dim full_lsb As Byte
    Dim hi_do_msb As Byte
    Dim hi_do_lsb As Byte
    Dim lo_do_msb As Byte
    Dim lo_do_lsb As Byte
    ''' <summary>
    ''' Scratch string for one field cut from reply and, in the distance display, for the
    ''' percentage.
    ''' </summary>
    Dim d As String
    ''' <summary>
    ''' Pending request: 12 probe, 58 setup read or write, 63 distance, 14 run. command_check sets
    ''' it back to 0 once a reply is handled, so text that later ticks add matches nothing.
    ''' </summary>
    Dim command As Byte
    Dim bb As Integer
    ''' <summary>
    ''' 0 while the port is closed and 100 once Connect has opened it.
    ''' </summary>
    Dim port_open As Byte

    ''' <summary>
    ''' Byte values of the setup fields. Write_Click fills them from the controls and sends them in
    ''' frame order.
    ''' </summary>
    Dim OGR_val As Byte
    Dim OMB_val As Byte
    ''' <summary>
    ''' Model code sent by Write and tested in command_check to decide whether Analog is computed.
    ''' </summary>
    Dim Model_val As Byte
    Dim RES_val As Byte
    Dim YY_val As Byte
    Dim MM_val As Byte
    Dim DD_val As Byte
    Dim slaveaddr_val As Byte

    ''' <summary>
    ''' Numbers held as strings for the tank drawing. Val reads them back when sizes and positions
    ''' are set.
    ''' </summary>
    Dim darsad As String
    Dim block_d As String
    Dim block_d_g As String
    ''' <summary>
    ''' Set to 10 by every Timer1 tick and back to 0 when a probe is retried. This lets the retry
    ''' branch of ReceivedText fire only from a tick, never from the immediate read that follows
    ''' sending.
    ''' </summary>
    Dim time_left As Integer

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only ports present when the form loads are offered.
        For Each sp As String In My.Computer.Ports.SerialPortNames
            cmbPort.Items.Add(sp)
        Next
        ' Initial protocol state: first probe rate, port closed.
        check_connect = 0
        send_try = 1
        bb = 1
        port_open = 0
        ' Everything but the port list and Connect starts disabled or hidden. command_check turns
        ' controls on, by model, once the sensor answers.
        model.Enabled = False
        GroupBox1.Visible = False
        PictureBox2.Visible = False
        cmbBaud.Enabled = False
        Label2.Enabled = False
        Label3.Enabled = False
        Label4.Enabled = False
        Label5.Enabled = False
        Label6.Enabled = False
        Label7.Enabled = False
        Label8.Enabled = False
        Label9.Enabled = False
        Label10.Enabled = False
        Label11.Enabled = False
        model.Enabled = False
        RES.Enabled = False
        OGR.Enabled = False
        OMB.Enabled = False
        SLAVE_ADDR.Enabled = False
        EMPTY.Enabled = False
        FULL.Enabled = False
        HI_DO.Enabled = False
        LO_DO.Enabled = False
        R1.Enabled = False
        R2.Enabled = False
        R3.Enabled = False
        R4.Enabled = False
        DD.Enabled = False
        MM.Enabled = False
        YY.Enabled = False
        Read.Enabled = False
        Write.Enabled = False
        Run.Enabled = False
        Get_Distance.Enabled = False
        rtbReceived.Enabled = False
        Tank_level.Enabled = False
        Analog.Enabled = False
        Santigrad.Enabled = False
        ' Labels 12 to 14 and the date boxes stay hidden for every model, yet Read and Write still
        ' carry MM, DD and YY through them.
        Label12.Visible = False
        Label13.Visible = False

        Label14.Visible = False
        DD.Visible = False
        MM.Visible = False
        YY.Visible = False
    End Sub

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        ' Stays disabled for the whole probe. Only the failure paths turn it back on, so after a
        ' success the port cannot be changed from here.
        btnConnect.Enabled = False
        ' The port is opened once per probe run. Retries from ReceivedText arrive with port_open
        ' at 100, skip straight to sending and only change BaudRate on the open port.
        If port_open = 0 Then
            command = 12
            port_open = 100
            ' Half-second limits on blocking reads and writes. The probe itself only reads bytes
            ' already buffered.
            SerialPort1.ReadTimeout = 500
            SerialPort1.WriteTimeout = 500
            Try
                SerialPort1.PortName = cmbPort.Text
                SerialPort1.Close()
                ' 8 data bits, no parity, one stop bit.
                SerialPort1.Parity = Parity.None
                SerialPort1.DataBits = 8
                SerialPort1.StopBits = StopBits.One
                SerialPort1.Open()
            Catch ex As Exception
                ' A port that can't be opened (none picked, busy or gone) resets the state as a
                ' failed probe does, so Connect can be pressed again.
                port_open = 0
                btnConnect.Enabled = True
                MessageBox.Show(cmbPort.Text & ": " & ex.Message)
                Exit Sub
            End Try
        End If
        ' Each branch sets cmbBaud, baud_rate and the port to one rate, clears reply and sends
        ' probe command 0C. send_try 2 to 5 are reached only through the retry in ReceivedText.
        If send_try = 1 Then
            cmbBaud.Text = "9600"
            baud_rate = 30
            SerialPort1.BaudRate = 9600
            reply = ""
            ' BTOS(0) is never sent. The frame lives in slots 1 to 4, and each slot goes out in
            ' its own one-byte Write call.
            BTOS(1) = &HFE
            BTOS(2) = &HFA
            BTOS(3) = &HFC
            BTOS(4) = &HC
            SerialPort1.Write(BTOS, 1, 1)
            SerialPort1.Write(BTOS, 2, 1)
            SerialPort1.Write(BTOS, 3, 1)
            SerialPort1.Write(BTOS, 4, 1)
            ' Takes only what has already arrived, often nothing. ReceivedText then starts Timer1,
            ' whose ticks gather the rest.
            ReceivedText(If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting, ""))
        ElseIf send_try = 2 Then
            cmbBaud.Text = "19200"
            baud_rate = 40
            SerialPort1.BaudRate = 19200
            reply = ""
            BTOS(1) = &HFE
            BTOS(2) = &HFA
            BTOS(3) = &HFC
            BTOS(4) = &HC
            SerialPort1.Write(BTOS, 1, 1)
            SerialPort1.Write(BTOS, 2, 1)
            SerialPort1.Write(BTOS, 3, 1)
            SerialPort1.Write(BTOS, 4, 1)
            ReceivedText(If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting, ""))
        ElseIf send_try = 3 Then
            cmbBaud.Text = "38400"
            baud_rate = 50
            SerialPort1.BaudRate = 38400
            reply = ""
            BTOS(1) = &HFE
            BTOS(2) = &HFA
            BTOS(3) = &HFC
            BTOS(4) = &HC
            SerialPort1.Write(BTOS, 1, 1)
            SerialPort1.Write(BTOS, 2, 1)
            SerialPort1.Write(BTOS, 3, 1)
            SerialPort1.Write(BTOS, 4, 1)
            ReceivedText(If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting, ""))
        ElseIf send_try = 4 Then
            cmbBaud.Text = "57600"
            baud_rate = 60
            SerialPort1.BaudRate = 57600
            reply = ""
            BTOS(1) = &HFE
            BTOS(2) = &HFA
            BTOS(3) = &HFC
            BTOS(4) = &HC
            SerialPort1.Write(BTOS, 1, 1)
            SerialPort1.Write(BTOS, 2, 1)
            SerialPort1.Write(BTOS, 3, 1)
            SerialPort1.Write(BTOS, 4, 1)
            ReceivedText(If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting, ""))
        ElseIf send_try = 5 Then
            cmbBaud.Text = "115200"
            baud_rate = 70
            SerialPort1.BaudRate = 115200
            reply = ""
            BTOS(1) = &HFE
            BTOS(2) = &HFA
            BTOS(3) = &HFC
            BTOS(4) = &HC
            SerialPort1.Write(BTOS, 1, 1)
            SerialPort1.Write(BTOS, 2, 1)
            SerialPort1.Write(BTOS, 3, 1)
            SerialPort1.Write(BTOS, 4, 1)
            ReceivedText(If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting, ""))
        ElseIf send_try = 6 Then
            SerialPort1.Close()
            port_open = 0
            send_try = 1
            btnConnect.Enabled = True
            MessageBox.Show("Connection failed" & System.Environment.NewLine & _
                            "The sensor can not be connect to PC !!" & System.Environment.NewLine & _
                            "" & System.Environment.NewLine & _
                            "Please check below items:" & System.Environment.NewLine & _
                            "1- The sensor not is RUN mode" & System.Environment.NewLine & _
                            "2- The RS485 converter is healthy" & System.Environment.NewLine & _
                            "3- Number of com port is valid" & System.Environment.NewLine & _
                            "4- The sensor wiring is connect and true")
        End If
    End Sub
    Private Sub SerialPort1_DataReceived()
        Me.Text = SerialPort1.ReadLine
    End Sub

    ''' <summary>
    ''' Adds the text to reply and dispatches on reply's exact length for the pending command: 6
    ''' characters for the probe (12), 51 for a setup read (58) and 12 for a distance reading (63).
    ''' A reply that arrives in pieces is completed by later calls. One that overshoots the expected
    ''' length never matches.
    ''' </summary>
    Private Sub ReceivedText(ByVal [text] As String)
        ' A call from another thread is re-issued on the UI thread through Invoke, because the
        ' handling below touches controls.
        If Me.rtbReceived.InvokeRequired Then
            Me.Invoke(New SetTextCallback(AddressOf ReceivedText), text)
        Else
            reply = reply & text
            ' Timer1 is stopped only in the retry branch below, and that branch needs command 12.
            ' After a successful probe the timer keeps ticking, and its ticks are what feed the
            ' Read and Get Level replies into reply.
            If command = 12 Then
                Timer1.Enabled = True
            End If
            ' Example: a 51-character setup reply that arrives as 30 characters on one tick and 21
            ' on the next matches only on the second tick, when reply reaches 51.
            Dim reply_length As Integer = Len(reply)
            If reply_length = 6 And command = 12 Then

                ' command_check parses the field reply and does not read the text passed here.
                command_check(rtbReceived.Text)
            ElseIf reply_length = 51 And command = 58 Then
                command_check(rtbReceived.Text)
            ElseIf reply_length = 12 And command = 63 Then
                command_check(rtbReceived.Text)
            ElseIf (time_left = 10 And command = 12) Then
                time_left = 0
                Timer1.Enabled = False
                send_try = send_try + 1
                btnConnect_Click(btnConnect, New System.EventArgs())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts on the complete reply for the pending command and clears command, so each reply is
    ''' handled once. A probe answer only enables Read. A setup answer is cut into 17
    ''' three-character fields that fill the controls and pick the control layout for the model. A
    ''' distance answer drives the level display.
    ''' </summary>
    Private Sub command_check(ByVal text As String)
        If command = 12 Then
            command = 0

            ' Nothing later re-enables the port list.
            cmbPort.Enabled = False
            Read.Enabled = True
            ' Maps whatever model name is shown to its code. If no name matches, Model_val keeps
            ' its old value.
            If model.Text = "UCL-87" Then
                model.SelectedItem = "UCL-87"
                Model_val = 80
            ElseIf model.Text = "UCL-90" Then
                model.SelectedItem = "UCL-90"
                Model_val = 81
            ElseIf model.Text = "UCL-95" Then
                model.SelectedItem = "UCL-95"
                Model_val = 82
            ElseIf model.Text = "UCL-100" Then
                model.SelectedItem = "UCL-100"
                Model_val = 83
            ElseIf model.Text = "URF-87" Then
                model.SelectedItem = "URF-87"
                Model_val = 105
            ElseIf model.Text = "URF-90" Then
                model.SelectedItem = "URF-90"
                Model_val = 106
            ElseIf model.Text = "URF-100" Then
                model.SelectedItem = "URF-100"
                Model_val = 109
            ElseIf model.Text = "URF-95" Then
                model.SelectedItem = "URF-95"
                Model_val = 107
            ElseIf model.Text = "URF-97" Then
                model.SelectedItem = "URF-97"
                Model_val = 108
            ElseIf model.Text = "ULP-600" Then
                model.SelectedItem = "ULP-600"
                Model_val = 90
            ElseIf model.Text = "USH-I-52" Then
                model.SelectedItem = "USH-I-52"
                Model_val = 52
            ElseIf model.Text = "USH-I-54" Then
                model.SelectedItem = "USH-I-54"
                Model_val = 54
            ElseIf model.Text = "USH-D-52" Then
                model.SelectedItem = "USH-D-52"
                Model_val = 62
            ElseIf model.Text = "USH-D-54" Then
                model.SelectedItem = "USH-D-54"
                Model_val = 64
            End If

        End If
        If command = 58 Then
            command = 0
            Write.Enabled = True
            ' The setup reply is 17 fields of three characters, right-aligned and space-padded.
            ' They come in the same order as bytes 5 to 21 of the Write frame: rate code, slave
            ' address, OGR, MM, DD, YY, model, the four distances as byte pairs, OMB and RES.
            d = Mid(reply, 1, 3)
            ' The string compares depend on the padding: code 30 must arrive as a space followed
            ' by 30. An unknown code leaves cmbBaud and baud_rate unchanged.
            If d = " 30" Then
                cmbBaud.Text = "9600"
                baud_rate = 30
            ElseIf d = " 40" Then
                cmbBaud.Text = "19200"
                baud_rate = 40
            ElseIf d = " 50" Then
                cmbBaud.Text = "38400"
                baud_rate = 50
            ElseIf d = " 60" Then
                cmbBaud.Text = "57600"
                baud_rate = 60
            ElseIf d = " 70" Then
                cmbBaud.Text = "115200"
                baud_rate = 70
            End If
            d = Mid(reply, 4, 3)
            ' Val skips the leading spaces, so "  5" gives 5.
            SLAVE_ADDR.Text = Val(d)

            d = Mid(reply, 7, 3)
            ' OGR codes 0, 1 and 2 map to High, Medium and Low, and Write_Click maps them back.
            If d = "  0" Then
                OGR.Text = "High"
            ElseIf d = "  1" Then
                OGR.Text = "Medium"
            ElseIf d = "  2" Then
                OGR.Text = "Low"
            End If

            d = Mid(reply, 10, 3)
            MM.Text = Val(d)
            d = Mid(reply, 13, 3)

            DD.Text = Val(d)
            d = Mid(reply, 16, 3)

            YY.Text = Val(d)

            ' Model codes map to names, and the name then selects the layout below. A code not in
            ' the list leaves model.Text as it was, so the layout follows the earlier name, or no
            ' branch runs.
            d = Mid(reply, 19, 3)
            If d = " 80" Then
                model.Text = "UCL-87"
            ElseIf d = " 81" Then
                model.Text = "UCL-90"
            ElseIf d = " 82" Then
                model.Text = "UCL-95"
            ElseIf d = " 83" Then
                model.Text = "UCL-100"
            ElseIf d = "105" Then
                model.Text = "URF-87"
            ElseIf d = "106" Then
                model.Text = "URF-90"
            ElseIf d = "107" Then
                model.Text = "URF-95"
            ElseIf d = "108" Then
                model.Text = "URF-97"
            ElseIf d = "109" Then
                model.Text = "URF-100"
            ElseIf d = " 90" Then
                model.Text = "ULP-600"
            ElseIf d = " 52" Then
                model.Text = "USH-I-52"
            ElseIf d = " 54" Then
                model.Text = "USH-I-54"
            ElseIf d = " 62" Then
                model.Text = "USH-D-52"
            ElseIf d = " 64" Then
                model.Text = "USH-D-54"
            End If

            ' First layout group: tank drawing shown, Run and Analog available, RES fixed, the two
            ' switch distances and R3 and R4 hidden.
            If model.Text = "UCL-87" Or model.Text = "UCL-90" Or model.Text = "UCL-95" Or model.Text = "UCL-100" Or model.Text = "USH-I-52" Or model.Text = "USH-I-54" Then
                ' Re-selects the list entry and stores its code, because Write and the Analog
                ' check read Model_val.
                If model.Text = "UCL-87" Then
                    model.SelectedItem = "UCL-87"
                    Model_val = 80
                ElseIf model.Text = "UCL-90" Then
                    model.SelectedItem = "UCL-90"
                    Model_val = 81
                ElseIf model.Text = "UCL-95" Then
                    model.SelectedItem = "UCL-95"
                    Model_val = 82
                ElseIf model.Text = "UCL-100" Then
                    model.SelectedItem = "UCL-100"
                    Model_val = 83
                ElseIf model.Text = "USH-I-52" Then
                    model.SelectedItem = "USH-I-52"
                    Model_val = 52
                ElseIf model.Text = "USH-I-54" Then
                    model.SelectedItem = "USH-I-54"
                    Model_val = 54
                End If
                GroupBox1.Visible = True
                PictureBox2.Visible = False
                LineShape1.Visible = True
                LineShape3.Visible = True
                RectangleShape1.Visible = True
                RectangleShape2.Visible = True
                RectangleShape3.Visible = True
                darsadm.Visible = True

                cmbBaud.Enabled = True
                Label2.Enabled = True
                Label4.Enabled = False
                Label5.Enabled = True
                Label6.Enabled = True
                Label6.Visible = True
                Label7.Enabled = True
                Label8.Enabled = True
                Label8.Visible = True
                Label9.Enabled = True
                Label9.Visible = True
                Label10.Enabled = False
                Label10.Visible = False
                Label11.Text = "Lo (SW):"
                Label11.Enabled = False
                Label11.Visible = False
                Label15.Visible = True
                Label16.Visible = True
                Label18.Visible = True
                Label19.Visible = True
                Label20.Visible = True
                RES.Enabled = False
                OGR.Enabled = True
                OMB.Enabled = True
                OMB.Visible = True
                SLAVE_ADDR.Enabled = True
                EMPTY.Enabled = True
                EMPTY.Visible = True
                FULL.Enabled = True
                FULL.Visible = True
                HI_DO.Enabled = False
                HI_DO.Visible = False
                LO_DO.Enabled = False
                LO_DO.Visible = False
                R1.Enabled = False
                R1.Visible = True
                R2.Enabled = False
                R2.Visible = True
                R3.Enabled = False
                R3.Visible = False
                R4.Enabled = False
                R4.Visible = False

                Read.Enabled = True
                Run.Enabled = True
                Run.Visible = True
                Get_Distance.Enabled = True
                rtbReceived.Enabled = False
                Tank_level.Enabled = False
                Tank_level.Visible = True
                Analog.Visible = True
                Santigrad.Enabled = False
                Santigrad.Visible = True

            ElseIf model.Text = "URF-87" Or model.Text = "URF-90" Or model.Text = "URF-100" Or model.Text = "USH-D-52" Or model.Text = "USH-D-54" Then
                If model.Text = "URF-87" Then
                    model.SelectedItem = "URF-87"
                    Model_val = 105
                ElseIf model.Text = "URF-90" Then
                    model.SelectedItem = "URF-90"
                    Model_val = 106
                ElseIf model.Text = "URF-100" Then
                    model.SelectedItem = "URF-100"
                    Model_val = 109
                ElseIf model.Text = "USH-D-52" Then
                    model.SelectedItem = "USH-D-52"
                    Model_val = 62
                ElseIf model.Text = "USH-D-54" Then
                    model.SelectedItem = "USH-D-54"
                    Model_val = 64
                End If
                GroupBox1.Visible = True
                PictureBox2.Visible = False
                LineShape1.Visible = True
                LineShape3.Visible = True
                RectangleShape1.Visible = True
                RectangleShape2.Visible = True
                RectangleShape3.Visible = True
                darsadm.Visible = True


                cmbBaud.Enabled = True
                Label2.Enabled = True
                Label4.Enabled = True
                Label5.Enabled = True
                Label6.Enabled = True
                Label6.Visible = True
                Label7.Enabled = True
                Label8.Enabled = True
                Label8.Visible = True
                Label9.Enabled = True
                Label9.Visible = True
                Label10.Enabled = True
                Label10.Visible = True
                Label11.Text = "Lo (SW):"
                Label11.Enabled = True
                Label11.Visible = True
                Label15.Visible = True
                Label16.Visible = False
                Label18.Visible = True
                Label19.Visible = True
                Label20.Visible = True
                RES.Enabled = True
                OGR.Enabled = True
                OMB.Enabled = True
                OMB.Visible = True
                SLAVE_ADDR.Enabled = True
                EMPTY.Enabled = True
                EMPTY.Visible = True
                FULL.Enabled = True
                FULL.Visible = True
                HI_DO.Enabled = True
                HI_DO.Visible = True
                LO_DO.Enabled = True
                LO_DO.Visible = True
                R1.Enabled = False
                R1.Visible = True
                R2.Enabled = False
                R2.Visible = True
                R3.Enabled = False
                R3.Visible = True
                R4.Enabled = False
                R4.Visible = True

                Read.Enabled = True
                Run.Enabled = False
                Run.Visible = False
                Get_Distance.Enabled = True
                rtbReceived.Enabled = False
                Tank_level.Enabled = False
                Tank_level.Visible = True
                Analog.Visible = False
                Santigrad.Enabled = False
                Santigrad.Visible = True

            ElseIf model.Text = "URF-95" Or model.Text = "URF-97" Then
                If model.Text = "URF-95" Then
                    model.SelectedItem = "URF-95"
                    Model_val = 107
                ElseIf model.Text = "URF-97" Then
                    model.SelectedItem = "URF-97"
                    Model_val = 108
                End If
                GroupBox1.Visible = True
                PictureBox2.Visible = False
                LineShape1.Visible = True
                LineShape3.Visible = True
                RectangleShape1.Visible = True
                RectangleShape2.Visible = True
                RectangleShape3.Visible = True
                darsadm.Visible = True


                cmbBaud.Enabled = True
                Label2.Enabled = True
                Label4.Enabled = False
                Label5.Enabled = True
                Label6.Enabled = True
                Label6.Visible = True
                Label7.Enabled = True
                Label8.Enabled = True
                Label8.Visible = True
                Label9.Enabled = True
                Label9.Visible = True
                Label10.Enabled = True
                Label10.Visible = True
                Label11.Text = "Lo (SW):"
                Label11.Enabled = True
                Label11.Visible = True
                Label15.Visible = True
                Label16.Visible = False
                Label18.Visible = True
                Label19.Visible = True
                Label20.Visible = True
                RES.Enabled = False
                OGR.Enabled = True
                OMB.Enabled = True
                OMB.Visible = True
                SLAVE_ADDR.Enabled = True
                EMPTY.Enabled = True
                EMPTY.Visible = True
                FULL.Enabled = True
                FULL.Visible = True
                HI_DO.Enabled = True
                HI_DO.Visible = True
                LO_DO.Enabled = True
                LO_DO.Visible = True
                R1.Enabled = False
                R1.Visible = True
                R2.Enabled = False
                R2.Visible = True
                R3.Enabled = False
                R3.Visible = True
                R4.Enabled = False
                R4.Visible = True

                Read.Enabled = True
                Run.Enabled = False
                Run.Visible = False
                Get_Distance.Enabled = True
                rtbReceived.Enabled = False
                Tank_level.Enabled = False
                Tank_level.Visible = True
                Analog.Visible = False
                Santigrad.Enabled = False
                Santigrad.Visible = True

            ElseIf model.Text = "ULP-600" Then
                model.SelectedItem = "ULP-600"
                Model_val = 90
                GroupBox1.Visible = True
                PictureBox2.Visible = True
                LineShape1.Visible = False
                LineShape3.Visible = False
                RectangleShape1.Visible = False
                RectangleShape2.Visible = False
                RectangleShape3.Visible = False
                darsadm.Visible = False

                cmbBaud.Enabled = True
                Label2.Enabled = True
                Label4.Enabled = False
                Label5.Enabled = True
                Label6.Enabled = False
                Label6.Visible = False
                Label7.Enabled = True
                Label8.Enabled = False
                Label8.Visible = False
                Label9.Enabled = False
                Label9.Visible = False
                Label10.Enabled = False
                Label10.Visible = False
                Label11.Text = "Switch:"
                Label11.Enabled = True
                Label11.Visible = True
                Label15.Visible = False
                Label16.Visible = False
                Label18.Visible = False
                Label19.Visible = False
                Label20.Visible = False
                RES.Enabled = False
                OGR.Enabled = True
                OMB.Enabled = False
                OMB.Visible = False
                SLAVE_ADDR.Enabled = True
                EMPTY.Enabled = False
                EMPTY.Visible = False
                FULL.Enabled = False
                FULL.Visible = False
                HI_DO.Enabled = False
                HI_DO.Visible = False
                LO_DO.Enabled = True
                LO_DO.Visible = True
                R1.Enabled = False
                R1.Visible = False
                R2.Enabled = False
                R2.Visible = False
                R3.Enabled = False
                R3.Visible = False
                R4.Enabled = False
                R4.Visible = True

                Read.Enabled = True
                Run.Enabled = False
                Run.Visible = False
                Get_Distance.Enabled = True
                rtbReceived.Enabled = False
                Tank_level.Enabled = False
                Tank_level.Visible = False
                Analog.Visible = False
                Santigrad.Enabled = False
                Santigrad.Visible = False

            End If
            ' Distances come as byte pairs. Example: msb " 23" and lsb "112" give 23 * 256 + 112 =
            ' 6000.
            d = Mid(reply, 22, 3)
            empty_msb = Val(d)
            d = Mid(reply, 25, 3)
            empty_lsb = Val(d)
            EMPTY.Text = empty_msb * 256 + empty_lsb

            d = Mid(reply, 28, 3)
            full_msb = Val(d)
            d = Mid(reply, 31, 3)
            full_lsb = Val(d)
            FULL.Text = full_msb * 256 + full_lsb

            d = Mid(reply, 34, 3)
            lo_do_msb = Val(d)
            d = Mid(reply, 37, 3)
            lo_do_lsb = Val(d)
            LO_DO.Text = lo_do_msb * 256 + lo_do_lsb

            d = Mid(reply, 40, 3)
            hi_do_msb = Val(d)
            d = Mid(reply, 43, 3)
            hi_do_lsb = Val(d)
            HI_DO.Text = hi_do_msb * 256 + hi_do_lsb

            d = Mid(reply, 46, 3)
            ' OMB codes 8, 6 and 4 map to Wide, Middle and Narrow.
            If d = "  8" Then
                OMB.Text = "Wide"
            ElseIf d = "  6" Then
                OMB.Text = "Middle"
            ElseIf d = "  4" Then
                OMB.Text = "Narrow"
            End If

            d = Mid(reply, 49, 3)
            ' RES code 10 means cm and 1 means mm, and the unit labels R1 to R4 follow it.
            If d = " 10" Then
                RES.Text = "cm"
                R1.Text = "cm"
                R2.Text = "cm"
                R3.Text = "cm"
                R4.Text = "cm"
            ElseIf d = "  1" Then
                RES.Text = "mm"
                R1.Text = "mm"
                R2.Text = "mm"
                R3.Text = "mm"
                R4.Text = "mm"

            End If

            ' Snapshot of the values just read. The Validating handlers compare against it and
            ' disable Get Distance on a difference. Write refreshes it, so a distance is only
            ' requested under settings that match the last Read or Write.
            old_baud = cmbBaud.Text
            old_res = RES.Text
            old_ogr = OGR.Text
            old_omb = OMB.Text

            old_slave_addr = SLAVE_ADDR.Text
            old_empty = EMPTY.Text
            old_full = FULL.Text
            old_hi_do = HI_DO.Text
            old_lo_do = LO_DO.Text


        End If
        ' Distance reply: characters 2 to 6 hold the distance, and characters 9 to 11 the value
        ' shown in Santigrad.
        If command = 63 Then

            command = 0
            d = Mid(reply, 2, 5)
            rtbReceived.Text = Val(d)
            ' Clamping the reading to EMPTY keeps the level computed below from going negative.
            If Val(d) > Val(EMPTY.Text) Then
                rtbReceived.Text = EMPTY.Text
            End If

            ' The level is measured up from the empty point, and the string arithmetic relies on
            ' implicit conversion. Example: EMPTY 600 and a reading of 300 give 300, which is then
            ' capped at FULL.
            Tank_level.Text = (EMPTY.Text - rtbReceived.Text)
            If Val(Tank_level.Text) > Val(FULL.Text) Then
                Tank_level.Text = FULL.Text
            End If

            ' The tank drawing is 212 units tall. block_d is FULL's share of that height, and
            ' block_d_g is the rest, used as the height of RectangleShape3. Example: FULL 560 and
            ' EMPTY 600 give 560 * 212 / 600 = 197.87 and a remainder of 14.13.
            block_d = (FULL.Text * 212) / EMPTY.Text
            block_d_g = 212 - block_d
            RectangleShape3.Size = New Size(50, Val(block_d_g))

            ' Adding 39 gives the y position for Label19 and RectangleShape2, about 53 in the
            ' example.
            block_d = block_d_g + 39
            If RES.Text = "cm" Then
                Label19.Text = "F=" & FULL.Text & " cm"
            ElseIf RES.Text = "mm" Then
                Label19.Text = "F=" & FULL.Text & " mm"
            End If

            If RES.Text = "cm" Then
                Label20.Text = "E=" & EMPTY.Text & " cm"
            ElseIf RES.Text = "mm" Then
                Label20.Text = "E=" & EMPTY.Text & " mm"
            End If

            Label19.Location = New Point(138, Val(block_d))
            RectangleShape2.Location = New Point(83, Val(block_d))

            ' block_d goes back to FULL's share of the height, 197.87 in the example. darsad
            ' scales the level into that height, and d is the level as a percentage of FULL: a
            ' level of 300 gives 106.0 units and 300 / 560 = 53.6, shown as 54%.
            block_d = 212 - block_d_g
            darsad = (Tank_level.Text * block_d) / FULL.Text
            d = (Val(darsad) * 100) / block_d
            darsadm.Text = Format(Val(d), "##") & "%"

            ' RectangleShape2 takes the unfilled height, 197.87 - 106.0 = 91.87 in the example,
            ' starting at the y set above.
            darsad = block_d - darsad
            RectangleShape2.Size = New Size(50, Val(darsad))
            ' Only the first layout group gets an analog value, with the level mapped linearly
            ' onto 4 to 20. Example: 300 of 560 gives 300 * 16 / 560 + 4 = 12.57.
            If Model_val = 80 Or Model_val = 81 Or Model_val = 82 Or Model_val = 83 Or Model_val = 52 Or Model_val = 54 Then

                Double.TryParse(Tank_level.Text, NUME)

                Double.TryParse(FULL.Text, NUMF)

                NUMD = ((NUME * (20 - 4)) / NUMF) + 4
                Analog.Text = Format(NUMD, "##.##")
            End If

            d = Mid(reply, 9, 3)
            Santigrad.Text = Val(d)

        End If

    End Sub
    ''' <summary>
    ''' Signature used to re-issue ReceivedText on the UI thread through Invoke.
    ''' </summary>
    Delegate Sub SetTextCallback(ByVal [text] As String)

    ''' <summary>
    ''' Asks for the setup block with command 3A. Timer1 ticks gather the 51-character answer and
    ''' command_check parses it. The rate comes from baud_rate, so an unwritten change in cmbBaud is
    ''' undone here before the port rate is set from that text.
    ''' </summary>
    Private Sub Read_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Read.Click
        reply = ""
        command = 58
        If baud_rate = 30 Then
            cmbBaud.Text = "9600"
        ElseIf baud_rate = 40 Then
            cmbBaud.Text = "19200"
        ElseIf baud_rate = 50 Then
            cmbBaud.Text = "38400"
        ElseIf baud_rate = 60 Then
            cmbBaud.Text = "57600"
        ElseIf baud_rate = 70 Then
            cmbBaud.Text = "115200"
        End If
        SerialPort1.BaudRate = cmbBaud.Text
        BTOS(1) = &HFE
        BTOS(2) = &HFA
        BTOS(3) = &HFC
        BTOS(4) = &H3A
        SerialPort1.Write(BTOS, 1, 1)
        SerialPort1.Write(BTOS, 2, 1)
        SerialPort1.Write(BTOS, 3, 1)
        SerialPort1.Write(BTOS, 4, 1)
    End Sub

    ''' <summary>
    ''' Sends the 21-byte setup frame: command 5B followed by the 17 fields in the order the setup
    ''' reply uses. Because command is 58, the answer is then handled like a Read. A control whose
    ''' text matches no known option leaves its byte at its previous value.
    ''' </summary>
    Private Sub Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Write.Click
        reply = ""
        command = 58
        ' A rate not in the list leaves new_baud_rate as it was.
        If cmbBaud.Text = "9600" Then
            new_baud_rate = 30
        ElseIf cmbBaud.Text = "19200" Then
            new_baud_rate = 40
        ElseIf cmbBaud.Text = "38400" Then
            new_baud_rate = 50
        ElseIf cmbBaud.Text = "57600" Then
            new_baud_rate = 60
        ElseIf cmbBaud.Text = "115200" Then
            new_baud_rate = 70
        End If


        slaveaddr_val = Val(SLAVE_ADDR.Text)
        If OGR.Text = "High" Then
            OGR_val = 0
        ElseIf OGR.Text = "Medium" Then
            OGR_val = 1
        ElseIf OGR.Text = "Low" Then
            OGR_val = 2
        End If

        ' Each old_ value is refreshed as its field is packed, so after the write the Validating
        ' handlers compare against what was sent.
        old_ogr = OGR.Text

        MM_val = Val(MM.Text)
        DD_val = Val(DD.Text)
        YY_val = Val(YY.Text)

        If model.Text = "UCL-87" Then
            Model_val = 80
        ElseIf model.Text = "UCL-90" Then
            Model_val = 81
        ElseIf model.Text = "UCL-95" Then
            Model_val = 82
        ElseIf model.Text = "UCL-100" Then
            Model_val = 83
        ElseIf model.Text = "URF-87" Then
            Model_val = 105
        ElseIf model.Text = "URF-90" Then
            Model_val = 106
        ElseIf model.Text = "URF-95" Then
            Model_val = 107
        ElseIf model.Text = "URF-97" Then
            Model_val = 108
        ElseIf model.Text = "URF-100" Then
            Model_val = 109
        ElseIf model.Text = "ULP-600" Then
            Model_val = 90
        ElseIf model.Text = "USH-I-52" Then
            Model_val = 52
        ElseIf model.Text = "USH-I-54" Then
            Model_val = 54
        ElseIf model.Text = "USH-D-52" Then
            Model_val = 62
        ElseIf model.Text = "USH-D-54" Then
            Model_val = 64
        End If

        ' Splits the value into a byte pair: 6000 gives 6000 \ 256 = 23 and 6000 Mod 256 = 112.
        ' Values above 65535 do not fit the high byte, and the Byte assignment then throws an
        ' OverflowException.
        empty_msb = Val(EMPTY.Text) \ 256
        empty_lsb = Val(EMPTY.Text) Mod 256
        old_empty = EMPTY.Text


        full_msb = Val(FULL.Text) \ 256
        full_lsb = Val(FULL.Text) Mod 256
        old_full = FULL.Text

        lo_do_msb = Val(LO_DO.Text) \ 256
        lo_do_lsb = Val(LO_DO.Text) Mod 256
        old_lo_do = LO_DO.Text

        hi_do_msb = Val(HI_DO.Text) \ 256
        hi_do_lsb = Val(HI_DO.Text) Mod 256
        old_hi_do = HI_DO.Text

        If OMB.Text = "Wide" Then
            OMB_val = 8
        ElseIf OMB.Text = "Middle" Then
            OMB_val = 6
        ElseIf OMB.Text = "Narrow" Then
            OMB_val = 4

        End If
        old_omb = OMB.Text

        If RES.Text = "cm" Then
            RES_val = 10
        ElseIf RES.Text = "mm" Then
            RES_val = 1
        End If
        old_res = RES.Text

        ' The frame goes out at the rate the sensor uses now. The new rate is recorded only
        ' afterwards.
        If baud_rate = 30 Then
            SerialPort1.BaudRate = 9600
        ElseIf baud_rate = 40 Then
            SerialPort1.BaudRate = 19200
        ElseIf baud_rate = 50 Then
            SerialPort1.BaudRate = 38400
        ElseIf baud_rate = 60 Then
            SerialPort1.BaudRate = 57600
        ElseIf baud_rate = 70 Then
            SerialPort1.BaudRate = 115200
        End If

        BTOS(1) = &HFE
        BTOS(2) = &HFA
        BTOS(3) = &HFC
        BTOS(4) = &H5B
        BTOS(5) = new_baud_rate
        BTOS(6) = slaveaddr_val
        BTOS(7) = OGR_val
        BTOS(8) = MM_val
        BTOS(9) = DD_val
        BTOS(10) = YY_val
        BTOS(11) = Model_val
        BTOS(12) = empty_msb
        BTOS(13) = empty_lsb
        BTOS(14) = full_msb
        BTOS(15) = full_lsb
        BTOS(16) = lo_do_msb
        BTOS(17) = lo_do_lsb
        BTOS(18) = hi_do_msb
        BTOS(19) = hi_do_lsb
        BTOS(20) = OMB_val
        BTOS(21) = RES_val
        ' Bytes go out one per Write call, slots 1 through 21.
        SerialPort1.Write(BTOS, 1, 1)
        SerialPort1.Write(BTOS, 2, 1)
        SerialPort1.Write(BTOS, 3, 1)
        SerialPort1.Write(BTOS, 4, 1)

        SerialPort1.Write(BTOS, 5, 1)
        SerialPort1.Write(BTOS, 6, 1)
        SerialPort1.Write(BTOS, 7, 1)
        SerialPort1.Write(BTOS, 8, 1)
        SerialPort1.Write(BTOS, 9, 1)
        SerialPort1.Write(BTOS, 10, 1)
        SerialPort1.Write(BTOS, 11, 1)
        SerialPort1.Write(BTOS, 12, 1)
        SerialPort1.Write(BTOS, 13, 1)
        SerialPort1.Write(BTOS, 14, 1)
        SerialPort1.Write(BTOS, 15, 1)
        SerialPort1.Write(BTOS, 16, 1)
        SerialPort1.Write(BTOS, 17, 1)
        SerialPort1.Write(BTOS, 18, 1)
        SerialPort1.Write(BTOS, 19, 1)
        SerialPort1.Write(BTOS, 20, 1)
        SerialPort1.Write(BTOS, 21, 1)
        ' From here on, Read and Run use the new rate. cmbBaud already shows it, so old_baud
        ' matches and cmbBaud's validation no longer disables Get Distance.
        baud_rate = new_baud_rate
        old_baud = cmbBaud.Text
    End Sub

    ''' <summary>
    ''' Sends command 0E at the current rate and then closes the form without waiting for an answer.
    ''' </summary>
    Private Sub Run_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Run.Click
        command = 14
        ' The sensor listens at the rate of baud_rate (code 30 to 70), not at an unwritten edit of
        ' cmbBaud.
        SerialPort1.BaudRate = {9600, 19200, 38400, 57600, 115200}(baud_rate \ 10 - 3)
        BTOS(1) = &HFE
        BTOS(2) = &HFA
        BTOS(3) = &HFC
        BTOS(4) = &HE
        SerialPort1.Write(BTOS, 1, 1)
        SerialPort1.Write(BTOS, 2, 1)
        SerialPort1.Write(BTOS, 3, 1)
        SerialPort1.Write(BTOS, 4, 1)

        MessageBox.Show("       The sensor enable RUN mode")
        Me.Close()
    End Sub

    ''' <summary>
    ''' Requests one distance with command 3F, and Timer1 ticks gather the 12-character answer for
    ''' command_check. The port rate comes from cmbBaud. The Validating handlers disable this button
    ''' when cmbBaud differs from the last read or written rate, so when the button can be clicked
    ''' cmbBaud holds that rate.
    ''' </summary>
    Private Sub Get_Distance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Get_Distance.Click
        reply = ""
        command = 63

        SerialPort1.BaudRate = cmbBaud.Text
        BTOS(1) = &HFE
        BTOS(2) = &HFA
        BTOS(3) = &HFC
        BTOS(4) = &H3F
        SerialPort1.Write(BTOS, 1, 1)
        SerialPort1.Write(BTOS, 2, 1)
        SerialPort1.Write(BTOS, 3, 1)
        SerialPort1.Write(BTOS, 4, 1)
    End Sub

    ''' <summary>
    ''' Polls the port on each tick. Setting time_left first lets ReceivedText treat an incomplete
    ''' probe answer as a timeout and move to the next rate. For Read and Get Distance, the tick
    ''' only adds text.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        time_left = 10
        ReceivedText(If(SerialPort1.BytesToRead > 0, SerialPort1.ReadExisting, ""))
    End Sub

    ''' <summary>
    ''' Values last read from or written to the sensor, compared by the Validating handlers.
    ''' </summary>
    Dim old_baud As String
    Dim old_res As String
    Dim old_ogr As String
    Dim old_omb As String

    Dim old_slave_addr As String
    Dim old_empty As String
    Dim old_full As String
    Dim old_hi_do As String
    Dim old_lo_do As String

    ''' <summary>
    ''' Level, FULL and the analog result used by the 4 to 20 mapping in command_check.
    ''' </summary>
    Dim NUME As Double
    Dim NUMF As Double
    Dim NUMD As Double
    ''' <summary>
    ''' Frame buffer with slots 0 to 21. Slot 0 is not sent, slots 1 to 3 hold the fixed header,
    ''' slot 4 the command and slots 5 to 21 the Write payload.
    ''' </summary>
    Dim BTOS(21) As Byte


    ''' <summary>
    ''' Leaving cmbBaud with a rate other than the last read or written one disables Get Distance
    ''' until a Read or Write answer re-enables it through command_check.
    ''' </summary>
    Private Sub baud_rate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbBaud.Validating
        If old_baud <> cmbBaud.Text Then
            Get_Distance.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for OGR.
    ''' </summary>
    Private Sub ogr_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OGR.Validating
        If old_ogr <> OGR.Text Then
            Get_Distance.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Same rule for OMB.
    ''' </summary>
    Private Sub omb_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OMB.Validating
        If old_omb <> OMB.Text Then
            Get_Distance.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Switching units converts all four distances. Going to mm multiplies by 10. Going to cm
    ''' divides by 10 and formats with no decimals, so 6000 mm becomes 600 cm. An Empty that is not
    ''' a whole number leaves the units as they were.
    ''' </summary>
    Private Sub Resolution_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles RES.Validating
        Dim result As Integer
        ' A non-integer Empty also leaves Get Distance enabled.
        If Integer.TryParse(EMPTY.Text, result) = False Then
            Exit Sub
        End If
        ' old_res is updated along with the units, so validating again without a change does not
        ' convert a second time.
        If old_res <> RES.Text Then

            If RES.Text = "cm" Then
                ' RES_val follows the new unit at once, so the next Write sends it even before
                ' another Read.
                old_res = "cm"
                RES_val = 10
                EMPTY.Text = Format(Val(EMPTY.Text / 10), "##")
                FULL.Text = Format(Val(FULL.Text / 10), "##")
                HI_DO.Text = Format(Val(HI_DO.Text / 10), "##")
                LO_DO.Text = Format(Val(LO_DO.Text / 10), "##")
                R1.Text = "cm"
                R2.Text = "cm"
                R3.Text = "cm"
                R4.Text = "cm"

                MessageBox.Show("The resolution is setup to (cm) ..." & System.Environment.NewLine & _
                                "So all parameter change to (cm)")

            ElseIf RES.Text = "mm" Then
                old_res = "mm"
                RES_val = 1
                EMPTY.Text = EMPTY.Text * 10
                FULL.Text = FULL.Text * 10
                HI_DO.Text = HI_DO.Text * 10
                LO_DO.Text = LO_DO.Text * 10
                R1.Text = "mm"
                R2.Text = "mm"
                R3.Text = "mm"
                R4.Text = "mm"

                MessageBox.Show("The resolution is setup to (mm) ..." & System.Environment.NewLine & _
                                "So all parameter change to (mm)")
            End If
            Get_Distance.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Forces the address into 1 to 247, falling back to 1, and disables Get Distance after any
    ''' integer entry, even an unchanged one. A non-integer text is left as typed, and Write then
    ''' packs Val of it.
    ''' </summary>
    Private Sub SLAVE_ADDR_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SLAVE_ADDR.Validating
        Dim result As Integer
        If Integer.TryParse(SLAVE_ADDR.Text, result) = False Then
            Exit Sub
        End If
        If result < 1 Or result > 247 Then
            MessageBox.Show("        The Slave address should be between 1 to 247")
            SLAVE_ADDR.Text = 1
        End If
        Get_Distance.Enabled = False
    End Sub


    ''' <summary>
    ''' Keeps EMPTY within the model's range and sets FULL to EMPTY minus the model's gap: 15 cm for
    ''' UCL-100, 20 cm or 200 mm for URF-100, 30 cm or 300 mm for the 87 and 52 models, 40 cm or 400
    ''' mm for the 90, 54 and ULP-600 models, and 50 for the 95 models and URF-97. A value below the
    ''' minimum is reset to the maximum, like one above it.
    ''' </summary>
    Private Sub EMPTY_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles EMPTY.Validating

        Dim result As Integer
        If Integer.TryParse(EMPTY.Text, result) = False Then
            Exit Sub
        End If
        If model.Text = "UCL-100" Then
            If RES.Text = "cm" Then
                ' Example: 120 cm resets EMPTY to 100 and FULL to 85.
                If result > 100 Then
                    MessageBox.Show("        The Empty should be less than 100 cm!")
                    EMPTY.Text = 100
                ElseIf result < 15 Then
                    MessageBox.Show("        The value is error!")
                    EMPTY.Text = 100
                End If
                FULL.Text = EMPTY.Text - 15
            End If
        ElseIf model.Text = "URF-100" Then
            If RES.Text = "cm" Then
                If result > 100 Then
                    MessageBox.Show("        The Empty should be less than 100 cm!")
                    EMPTY.Text = 100
                ElseIf result < 20 Then
                    MessageBox.Show("        The value is error!")
                    EMPTY.Text = 100
                End If
                FULL.Text = EMPTY.Text - 20
            ElseIf RES.Text = "mm" Then
                If result > 1000 Then
                    MessageBox.Show("        The Empty should be less than 1000 mm!")
                    EMPTY.Text = 1000
                ElseIf result < 200 Then
                    MessageBox.Show("        The value is error!")
                    EMPTY.Text = 1000
                End If
                FULL.Text = EMPTY.Text - 200
            End If
        ElseIf model.Text = "UCL-87" Or model.Text = "URF-87" Then
            If RES.Text = "cm" Then
                If result > 300 Then
                    MessageBox.Show("        The Empty should be less than 300 cm!")
                    EMPTY.Text = 300
                ElseIf result < 30 Then
                    MessageBox.Show("        The value is error!")
                    EMPTY.Text = 300
                End If
                FULL.Text = EMPTY.Text - 30
            ElseIf RES.Text = "mm" Then
                If result > 3000 Then
                    MessageBox.Show("        The Empty should be less than 3000 mm!")
                    EMPTY.Text = 3000
                ElseIf result < 300 Then
                    MessageBox.Show("        The value is error!")
                    EMPTY.Text = 3000
                End If
                FULL.Text = EMPTY.Text - 300
            End If
        ElseIf model.Text = "USH-I-52" Or model.Text = "USH-D-52" Then
            If RES.Text = "cm" Then
                If result > 400 Then
                    MessageBox.Show("        The Empty should be less than 400 cm!")
                    EMPTY.Text = 400
                ElseIf result < 30 Then
                    MessageBox.Show("        The value is error!")
                    EMPTY.Text = 400
                End If
                FULL.Text = EMPTY.Text - 30
            ElseIf RES.Text = "mm" Then
                If result > 4000 Then
                    MessageBox.Show("        The Empty should be less than 4000 mm!")
                    EMPTY.Text = 4000
                ElseIf result < 300 Then
                    MessageBox.Show("        The value is error!")
                    EMPTY.Text = 4000
                End If
                FULL.Text = EMPTY.Text - 300
            End If
        ElseIf model.Text = "UCL-90" Or model.Text = "URF-90" Or model.Text = "ULP-600" Or model.Text = "USH-I-54" Or model.Text = "USH-D-54" Then
            If RES.Text = "cm" Then
                If result > 600 Then
                    MessageBox.Show("        The Empty should be less than 600 cm!")
                    EMPTY.Text = 600
                ElseIf result < 40 Then
                    MessageBox.Show("        The value is error!")
                    EMPTY.Text = 600
                End If
                FULL.Text = EMPTY.Text - 40
            ElseIf RES.Text = "mm" Then
                If result > 6000 Then
                    MessageBox.Show("        The Empty should be less than 6000 mm!")
                    EMPTY.Text = 6000
                ElseIf result < 400 Then
                    MessageBox.Show("        The value is error!")
                    EMPTY.Text = 6000
                End If
                FULL.Text = EMPTY.Text - 400
            End If
        ElseIf model.Text = "UCL-95" Or model.Text = "URF-95" Then
            ' These two branches, like URF-97 below, do not look at RES, so the same numbers apply
            ' in either unit.
            If result > 1000 Then
                MessageBox.Show("        The Empty should be less than 1000 cm!")
                EMPTY.Text = 1000
            ElseIf result < 50 Then
                MessageBox.Show("        The value is error!")
                EMPTY.Text = 1000
            End If
            FULL.Text = EMPTY.Text - 50
        ElseIf model.Text = "URF-97" Then
            If result > 1200 Then
                MessageBox.Show("        The Empty should be less than 1200 cm!")
                EMPTY.Text = 1200
            ElseIf result < 50 Then
                MessageBox.Show("        The value is error!")
                EMPTY.Text = 1200
            End If
            FULL.Text = EMPTY.Text - 50
        End If
        Get_Distance.Enabled = False
        ' HI_DO is then capped at the new FULL, and LO_DO falls back to 1 if it now exceeds HI_DO.
        ' This keeps LO_DO at most HI_DO, and HI_DO at most FULL.
        If Val(HI_DO.Text) > Val(FULL.Text) Then
            HI_DO.Text = FULL.Text
        End If
        If Val(LO_DO.Text) > Val(HI_DO.Text) Then
            LO_DO.Text = 1
        End If
    End Sub


    ''' <summary>
    ''' Caps FULL at EMPTY minus the same per-model gap EMPTY_Validating uses, with 500 for the 95
    ''' models in mm. It then applies the same HI_DO and LO_DO caps.
    ''' </summary>
    Private Sub Full_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles FULL.Validating
        Dim result As Integer
        If Integer.TryParse(FULL.Text, result) = False Then
            Exit Sub
        End If
        If model.Text = "UCL-100" Then
            If RES.Text = "cm" Then
                ' EMPTY.Text minus a number is computed after implicit conversion to a number.
                ' Example: UCL-100 with EMPTY 100 allows FULL up to 85.
                If result > EMPTY.Text - 15 Then
                    MessageBox.Show("        (Full + Block Distance) should be less than Empty!")
                    FULL.Text = EMPTY.Text - 15
                End If
            End If

        ElseIf model.Text = "URF-100" Then
            If RES.Text = "cm" Then
                If result > EMPTY.Text - 20 Then
                    MessageBox.Show("        (Full + Block Distance) should be less than Empty!")
                    FULL.Text = EMPTY.Text - 20

                End If
            ElseIf RES.Text = "mm" Then
                If result > EMPTY.Text - 200 Then
                    MessageBox.Show("        (Full + Block Distance) should be less than Empty!")
                    FULL.Text = EMPTY.Text - 200
                End If
            End If

        ElseIf model.Text = "UCL-87" Or model.Text = "URF-87" Or model.Text = "USH-I-52" Or model.Text = "USH-D-52" Then
            If RES.Text = "cm" Then
                If result > EMPTY.Text - 30 Then
                    MessageBox.Show("        (Full + Block Distance) should be less than Empty!")
                    FULL.Text = EMPTY.Text - 30
                End If
            ElseIf RES.Text = "mm" Then
                If result > EMPTY.Text - 300 Then
                    MessageBox.Show("        (Full + Block Distance) should be less than Empty!")
                    FULL.Text = EMPTY.Text - 300
                End If
            End If
        ElseIf model.Text = "UCL-90" Or model.Text = "URF-90" Or model.Text = "ULP-600" Or model.Text = "USH-I-54" Or model.Text = "USH-D-54" Then
            If RES.Text = "cm" Then
                If result > EMPTY.Text - 40 Then
                    MessageBox.Show("        (Full + Block Distance) should be less than Empty!")
                    FULL.Text = EMPTY.Text - 40
                End If
            ElseIf RES.Text = "mm" Then
                If result > EMPTY.Text - 400 Then
                    MessageBox.Show("        (Full + Block Distance) should be less than Empty!")
                    FULL.Text = EMPTY.Text - 400
                End If
            End If
        ElseIf model.Text = "UCL-95" Or model.Text = "URF-95" Then
            If RES.Text = "cm" Then
                If result > EMPTY.Text - 50 Then
                    MessageBox.Show("        (Full + Block Distance) should be less than Empty!")
                    FULL.Text = EMPTY.Text - 50
                End If
            ElseIf RES.Text = "mm" Then
                If result > EMPTY.Text - 500 Then
                    MessageBox.Show("        (Full + Block Distance) should be less than Empty!")
                    FULL.Text = EMPTY.Text - 500
                End If
            End If
        ElseIf model.Text = "URF-97" Then
            ' URF-97 uses 50 in either unit.
            If result > EMPTY.Text - 50 Then
                MessageBox.Show("        (Full + Block Distance) should be less than Empty!")
                FULL.Text = EMPTY.Text - 50
            End If
        End If
        Get_Distance.Enabled = False
        If Val(HI_DO.Text) > Val(FULL.Text) Then
            HI_DO.Text = FULL.Text
        End If
        If Val(LO_DO.Text) > Val(HI_DO.Text) Then
            LO_DO.Text = 1
        End If
    End Sub


    ''' <summary>
    ''' Requires LO_DO at most HI_DO, and HI_DO at most FULL. A value outside that range resets
    ''' HI_DO to FULL and LO_DO to 1. Both checks test the typed value, so a value that fails both
    ''' shows two messages.
    ''' </summary>
    Private Sub HI_DO_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles HI_DO.Validating
        Dim result As Integer
        If Integer.TryParse(HI_DO.Text, result) = False Then
            Exit Sub
        End If
        If result < LO_DO.Text Then
            MessageBox.Show("        The Hi SW should be greatar than Lo SW!")
            HI_DO.Text = FULL.Text
            LO_DO.Text = 1
        End If
        If result > FULL.Text Then
            MessageBox.Show("        The Hi SW should be less than Lo Full!")
            HI_DO.Text = FULL.Text
            LO_DO.Text = 1
        End If
        Get_Distance.Enabled = False
    End Sub


    ''' <summary>
    ''' A LO_DO above HI_DO falls back to 1, and any integer entry disables Get Distance.
    ''' </summary>
    Private Sub LO_DO_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles LO_DO.Validating
        Dim result As Integer
        If Integer.TryParse(LO_DO.Text, result) = False Then
            Exit Sub
        End If
        If result > HI_DO.Text Then
            MessageBox.Show("        The Lo SW should be less than Hi SW!")
            LO_DO.Text = 1
        End If
        Get_Distance.Enabled = False
    End Sub


End Class
