' Configures a device on a serial port from a Windows form: it finds the device, shows its sensor
' type, unit, range limits, zero offset, name, version and serial number, and writes edited values
' back. A background worker scans the ports through Open, then loops, polling the unit and running
' queued writes. UI handlers queue those writes by raising flag_ fields and clearing flag_read.
' Each exchange on the shared port sp sends a short command that begins with 1, waits about 100
' ms, reads what arrived and takes fields from fixed reply offsets. Values go to the device in °C
' with fixed offsets (+270 for limits, tenths +128 for the zero offset), and the form converts
' them to °F for display when the unit box asks for it.
Imports System.Threading
Imports System.Management
Imports System.IO.Ports

Public Class Form1
    Dim portName
    ''' <summary>
    ''' The UI event handlers raise these flags and the worker loop in BW1_DoWork reads them.
    ''' Each write routine clears its own flag when it finishes.
    ''' </summary>
    Public flag_writeSensorType As Boolean = False
    Public flag_writeUnit As Boolean = False
    Public flag_writeGain1 As Boolean = False
    Public flag_writeGain2 As Boolean = False
    Public flag_writeGain3 As Boolean = False
    Public flag_writeGain4 As Boolean = False
    Public flag_RTDCurrent As Boolean = False
    Public flag_writeGain5 As Boolean = False
    Public flag_writeMaxRange As Boolean = False
    Public flag_writeMinRange As Boolean = False
    Public flag_write4mACurrent As Boolean = False
    Public flag_writeOffsetVolt As Boolean = False
    Public flag_writeMicrovolt As Boolean = False
    Public flag_writeZeroOffsetInDegree As Boolean = False
    Public flag_writeSerialNo As Boolean = False
    ''' <summary>
    ''' Open sets this once a port answers; the worker's polling loop runs only while it is True.
    ''' </summary>
    Public flag_Start As Boolean
    Dim flag_scan As Boolean

    ''' <summary>
    ''' While True the worker runs ReadUnit on each pass. Handlers that queue a write or run a read
    ''' sequence set it False first. Open, btnRead, btnWrite and btnDefWrite set it True again.
    ''' </summary>
    Public flag_read As Boolean


    Public x As Integer
    Dim rangeMin As String, rangeMax As String, SensorType As String, deg As String, zeroOffset As String, offsetVolt As String
    ''' <summary>
    ''' lowerLimit and higherLimit keep the limits last read from the device, as °C text.
    ''' lowestRange, highestRange and MinimumRange keep the chosen sensor type's defaults in °C.
    ''' cmbUnit_SelectedIndexChanged converts from these fields, so the boxes can switch units
    ''' without a device read.
    ''' </summary>
    Dim lowerLimit As String, higherLimit As String, lowestRange As String, highestRange As String, MinimumRange As String
    Dim unit As String

    ''' <summary>
    ''' Zero offset last read from the device, in °C; the unit-change handler derives the °F text
    ''' from it.
    ''' </summary>
    Dim zeroOffValInDegrees As Double

    ''' <summary>
    ''' One port object serves the worker thread and the UI thread alike. Each routine discards both
    ''' buffers before and after its exchange, so a leftover reply cannot shift the byte offsets
    ''' that the next routine reads.
    ''' </summary>
    Public sp As New System.IO.Ports.SerialPort()
    ''' <summary>
    ''' Filled once when the form is built. Open replaces the array it is given with a fresh list,
    ''' so this field only serves as the argument.
    ''' </summary>
    Dim ports() As String = System.IO.Ports.SerialPort.GetPortNames()
    Dim countArray As New ArrayList
    Public Avg_Value As Double
    Public mv


    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' RunWorkerAsync throws if the worker is already running, so it is started only when
        ' IsBusy is False.
        If Not BW1.IsBusy = True Then
            BW1.RunWorkerAsync()
        End If
        BtnOn.BackColor = Color.Red
        BtnOn.Text = "Off"

        ' Moving from no selection to index 0 raises cmbUnit_SelectedIndexChanged, which clears
        ' flag_read and fills the boxes from the fields. Those fields are still Nothing, which VB
        ' converts to 0, until the device is read.
        cmbUnit.SelectedIndex = 0
        Timer1.Start()

    End Sub


    ''' <summary>
    ''' Walks the current port names, opens each with the device's settings and probes it with
    ''' ReadFromTransmitter. The first port that answers with any bytes is kept in sp, its
    ''' parameters are read into the form, and flag_Start and flag_read are set so the worker starts
    ''' polling. A port that throws turns the button red, and the loop moves on. If no port answers,
    ''' sp stays set to the last port tried. The result is False on every path, so callers test
    ''' sp.IsOpen instead.
    ''' </summary>
    Public Function Open(ports As String()) As Boolean
        ' Check if the serial port can be opened and handled

        ' A read routine that fails calls Open to rescan. While a scan is under way such a call
        ' returns at once, so a port that answers the probe but not a read cannot recurse for ever.
        If flag_scan = True Then
            Return False
        End If
        ' The ports argument is replaced with a fresh list, so a port plugged in after start-up is
        ' found on the next scan.
        ports = SerialPort.GetPortNames()
        flag_scan = True
        For Each port In ports
            Try
                If sp.IsOpen Then
                    ' PortName cannot change while the port is open, so each attempt first closes
                    ' the port the previous attempt left open.
                    sp.Close()
                End If
                With sp
                    .PortName = port
                    .BaudRate = 19200
                    .Parity = Parity.None
                    .DataBits = 8
                    .StopBits = StopBits.One
                    ' A zero byte as NewLine makes ReadLine in ReadDeviceName and ReadVersion stop
                    ' at the device's terminator. The 200 ms ReadTimeout bounds how long those
                    ' reads wait.
                    .NewLine = Chr(0)
                    .ReadTimeout = 200
                    .ReadBufferSize = 1024
                    .DtrEnable = True
                    .RtsEnable = True
                End With
                sp.Open()
                If sp.IsOpen = True Then
                    Dim bytesReceived As Integer = ReadFromTransmitter()
                    ' Any reply at all counts as a device; the bytes themselves are not checked.
                    If bytesReceived > 0 Then
                        BtnOn.BackColor = Color.Green
                        BtnOn.Text = "On"
                        ' Sensor type is read first. If its index changes, the type handler loads
                        ' that type's default limits, and ReaddataMinMax then overwrites the limit
                        ' boxes with the device's own values.
                        ReadSensorType()
                        ReadUnit()
                        ReaddataMinMax()
                        ReadDeviceName()
                        ReadVersion()
                        ReadZeroOffsetInDegree()
                        ReadSerialNo()
                        flag_Start = True
                        flag_read = True
                        ' The first answering port is kept, and the ports after it are not opened.
                        Exit For


                    End If
                End If
            Catch ex As Exception
                ' Opening a busy or missing port throws here; the loop then tries the next name.
                Debug.Print(ex.Message)
                BtnOn.BackColor = Color.Red
                BtnOn.Text = "Off"
            End Try

        Next
        flag_scan = False
        Return False
    End Function

    ''' <summary>
    ''' Puts frm at (100, 100) and sizes it to the primary screen's working area, the screen without
    ''' the taskbar.
    ''' </summary>
    Public Shared Sub CenterForm(ByVal frm As Form, Optional ByVal parent As Form = Nothing)
        frm.Location = New Point(100, 100)
        frm.Size = Screen.PrimaryScreen.WorkingArea.Size
    End Sub

    ''' <summary>
    ''' The defaults are loaded for the chosen type: limits and sensor range in °C, with °F values
    ''' from C × 1.8 + 32 (−100 → −148, 760 → 1400). The minimum span goes through the same formula
    ''' (100 → 212, 400 → 752, 40 → 104). flag_read is set false and left for the read or pick
    ''' that changed the type to set back, so polling stays off while that read goes on.
    ''' </summary>
    Private Sub cmbSensorType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbSensorType.SelectedIndexChanged
        flag_read = False
        Dim sensor As String
        sensor = cmbSensorType.SelectedItem.ToString

        ' The cases match the item text exactly. An item not listed here leaves the boxes and the
        ' stored range fields as they were.
        Select Case sensor

            Case "TC J"


                lblMinRange.Text = 100
                lblRange1.Text = -100
                lblRange2.Text = 760
                txtLowerLimit.Text = -100
                txtHigherLimit.Text = 760
                ' The stored range fields stay in °C in every case; only the boxes switch to °F,
                ' and the unit-change handler converts from these fields.
                MinimumRange = 100
                lowestRange = -100
                highestRange = 760
                If cmbUnit.SelectedIndex = 1 Then
                    txtLowerLimit.Text = -148
                    txtHigherLimit.Text = 1400
                    lblMinRange.Text = 212
                    lblRange1.Text = -148
                    lblRange2.Text = 1400
                End If

            Case "TC K"

                txtLowerLimit.Text = -150
                txtHigherLimit.Text = 1370
                lblMinRange.Text = 100
                lblRange1.Text = -150
                lblRange2.Text = 1370
                MinimumRange = 100
                lowestRange = -150
                highestRange = 1370
                If cmbUnit.SelectedIndex = 1 Then
                    txtLowerLimit.Text = -238
                    txtHigherLimit.Text = 2498
                    lblMinRange.Text = 212
                    lblRange1.Text = -238
                    lblRange2.Text = 2498
                End If
            Case "TC T"

                txtLowerLimit.Text = -160
                txtHigherLimit.Text = 400
                lblMinRange.Text = 100
                lblRange1.Text = -160
                lblRange2.Text = 400
                MinimumRange = 100
                lowestRange = -160
                highestRange = 400
                If cmbUnit.SelectedIndex = 1 Then
                    txtLowerLimit.Text = -256
                    txtHigherLimit.Text = 752
                    lblMinRange.Text = 212
                    lblRange1.Text = -256
                    lblRange2.Text = 752
                End If
            Case "TC E"

                txtLowerLimit.Text = -90
                txtHigherLimit.Text = 720
                lblMinRange.Text = 100
                lblRange1.Text = -90
                lblRange2.Text = 720
                MinimumRange = 100
                lowestRange = -90
                highestRange = 720
                If cmbUnit.SelectedIndex = 1 Then
                    txtLowerLimit.Text = -130
                    txtHigherLimit.Text = 1328
                    lblMinRange.Text = 212
                    lblRange1.Text = -130
                    lblRange2.Text = 1328
                End If
            Case "TC N"

                txtLowerLimit.Text = -270
                txtHigherLimit.Text = 1300
                lblMinRange.Text = 100
                lblRange1.Text = -270
                lblRange2.Text = 1300
                MinimumRange = 100
                lowestRange = -270
                highestRange = 1300
                If cmbUnit.SelectedIndex = 1 Then
                    txtLowerLimit.Text = -454
                    txtHigherLimit.Text = 2372
                    lblMinRange.Text = 212
                    lblRange1.Text = -454
                    lblRange2.Text = 2372
                End If
            Case "TC R"

                txtLowerLimit.Text = 0
                txtHigherLimit.Text = 1760
                lblMinRange.Text = 400
                lblRange1.Text = 0
                lblRange2.Text = 1760
                MinimumRange = 400
                lowestRange = 0
                highestRange = 1760
                If cmbUnit.SelectedIndex = 1 Then
                    txtLowerLimit.Text = 32
                    txtHigherLimit.Text = 3200
                    lblMinRange.Text = 752
                    lblRange1.Text = 32
                    lblRange2.Text = 3200
                End If
            ' TC R, TC S and TC B load identical values.
            Case "TC S"
                txtLowerLimit.Text = 0
                txtHigherLimit.Text = 1760
                lblMinRange.Text = 400
                lblRange1.Text = 0
                lblRange2.Text = 1760
                MinimumRange = 400
                lowestRange = 0
                highestRange = 1760
                If cmbUnit.SelectedIndex = 1 Then
                    txtLowerLimit.Text = 32
                    txtHigherLimit.Text = 3200
                    lblMinRange.Text = 752
                    lblRange1.Text = 32
                    lblRange2.Text = 3200
                End If
            Case "TC B"

                txtLowerLimit.Text = 0
                txtHigherLimit.Text = 1760
                lblMinRange.Text = 400
                lblRange1.Text = 0
                lblRange2.Text = 1760
                MinimumRange = 400
                lowestRange = 0
                highestRange = 1760
                If cmbUnit.SelectedIndex = 1 Then
                    txtLowerLimit.Text = 32
                    txtHigherLimit.Text = 3200
                    lblMinRange.Text = 752
                    lblRange1.Text = 32
                    lblRange2.Text = 3200
                End If
            Case "RTD 2 Wire"

                txtLowerLimit.Text = -100
                txtHigherLimit.Text = 650
                lblMinRange.Text = 40
                lblRange1.Text = -100
                lblRange2.Text = 650
                MinimumRange = 40
                lowestRange = -100
                highestRange = 650
                If cmbUnit.SelectedIndex = 1 Then
                    txtLowerLimit.Text = -148
                    txtHigherLimit.Text = 1202
                    lblMinRange.Text = 104
                    lblRange1.Text = -148
                    lblRange2.Text = 1202
                End If
            ' The three RTD wirings share one range.
            Case "RTD 3 Wire"

                txtLowerLimit.Text = -100
                txtHigherLimit.Text = 650
                lblMinRange.Text = 40
                lblRange1.Text = -100
                lblRange2.Text = 650
                MinimumRange = 40
                lowestRange = -100
                highestRange = 650
                If cmbUnit.SelectedIndex = 1 Then
                    txtLowerLimit.Text = -148
                    txtHigherLimit.Text = 1202
                    lblMinRange.Text = 104
                    lblRange1.Text = -148
                    lblRange2.Text = 1202
                End If
            Case "RTD 4 Wire"

                txtLowerLimit.Text = -100
                txtHigherLimit.Text = 650
                lblMinRange.Text = 40
                lblRange1.Text = -100
                lblRange2.Text = 650
                MinimumRange = 40
                lowestRange = -100
                highestRange = 650
                If cmbUnit.SelectedIndex = 1 Then
                    txtLowerLimit.Text = -148
                    txtHigherLimit.Text = 1202
                    lblMinRange.Text = 104
                    lblRange1.Text = -148
                    lblRange2.Text = 1202
                End If


        End Select
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Asks the device for the sub-range limits with {1, 32, 1} and shows them in the active unit.
    ''' The reply holds the lower limit in bytes 3–4 and the higher limit in bytes 5–6, high byte
    ''' first. Each limit is stored as °C plus 270, which keeps limits down to −270 non-negative.
    ''' Example: bytes 00 AA give hex "00AA" = 170, and 170 − 270 = −100 °C, shown as −148 °F.
    ''' </summary>
    Public Sub ReaddataMinMax()
        Dim sendByte() As Byte
        Dim lowerHighByte As String
        Dim lowerLowByte As String
        Dim higherHighByte, higherLowByte As String
        Dim readByte() As Byte
        Dim lowerValue As String
        Dim higherValue As String
        Dim bytesToRead As Integer
        Try


            ' Clear the serial read and write buffers
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()
            sendByte = {1, 32, 1}

            If sp.IsOpen Then
                'Write the first command byte to the serial port

                sp.Write(sendByte, 0, sendByte.Length)

                ' The 100 ms pause lets the reply arrive before BytesToRead is sampled; a slower
                ' reply is read short.
                Thread.Sleep(100)


                bytesToRead = sp.BytesToRead

                ' ReDim with bytesToRead as its upper bound gives one spare element. With too few
                ' bytes, indices 3–6 read as 0 or throw IndexOutOfRangeException, which the
                ' general Catch turns into a call to Open.
                ReDim readByte(bytesToRead)
                sp.Read(readByte, 0, bytesToRead)

                lowerHighByte = Hex(readByte(3))
                lowerLowByte = Hex(readByte(4))

                higherHighByte = Hex(readByte(5))
                higherLowByte = Hex(readByte(6))

                ' Hex drops leading zeros, so each byte is padded to two digits before the join;
                ' without padding, 0x01 and 0x05 would join as "15" instead of "0105".
                If lowerHighByte.Length = 1 Then
                    lowerHighByte = "0" + lowerHighByte
                End If
                If lowerLowByte.Length = 1 Then
                    lowerLowByte = "0" + lowerLowByte
                End If
                If higherHighByte.Length = 1 Then
                    higherHighByte = "0" + higherHighByte
                End If
                If higherLowByte.Length = 1 Then
                    higherLowByte = "0" + higherLowByte
                End If

                lowerValue = lowerHighByte + lowerLowByte
                lowerValue = ConvertHexadecimalToDecimal(lowerValue)
                higherValue = higherHighByte + higherLowByte
                higherValue = ConvertHexadecimalToDecimal(higherValue)

                ' lowerValue and higherValue are strings of decimal digits; VB converts them to
                ' numbers for the subtraction.
                txtLowerLimit.Text = lowerValue - 270
                txtHigherLimit.Text = higherValue - 270
                ' The °C values are kept in the fields before any unit conversion, for use by
                ' cmbUnit_SelectedIndexChanged.
                lowerLimit = lowerValue - 270
                higherLimit = higherValue - 270

                If cmbUnit.SelectedIndex = 0 Then

                    txtLowerLimit.Text = lowerValue - 270
                    txtHigherLimit.Text = higherValue - 270
                Else
                    ' Example: −100 °C gives −100 × 1.8 + 32 = −148 °F.
                    txtLowerLimit.Text = ((lowerValue - 270) * 1.8) + 32
                    txtHigherLimit.Text = ((higherValue - 270) * 1.8) + 32
                End If
                ' The five unit labels are refreshed only when an item is selected.
                If Not cmbUnit.SelectedItem = Nothing Then
                    lblUnit1.Text = cmbUnit.SelectedItem.ToString
                    lblUnit2.Text = cmbUnit.SelectedItem.ToString
                    lblUnit3.Text = cmbUnit.SelectedItem.ToString
                    lblUnit4.Text = cmbUnit.SelectedItem.ToString
                    lblUnit5.Text = cmbUnit.SelectedItem.ToString

                End If

            End If
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()

        Catch ex As TimeoutException
            ' Any failed exchange asks Open for a rescan.
            Open(ports)

        Catch ex As Exception
            Open(ports)
        End Try

    End Sub
    ''' <summary>
    ''' Asks for the unit with {1, 39, 1}. Byte 3 of the reply holds the unit code; it becomes hex
    ''' text, which is compared with numbers below.
    ''' </summary>
    Public Sub ReadUnit()

        Dim sendByte() As Byte
        Dim readByte() As Byte
        Dim bytesToRead As Integer = 0
        Try


            ' Clear the serial read and write buffers
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()
            sendByte = {1, 39, 1}

            If sp.IsOpen Then
                'Write the first command byte to the serial port
                sp.Write(sendByte, 0, sendByte.Length)

                Thread.Sleep(100)


                bytesToRead = sp.BytesToRead

                ReDim readByte(bytesToRead)
                sp.Read(readByte, 0, bytesToRead)

                unit = Hex(readByte(3))



                ' Unit byte 0 selects °C and 1 selects °F. Other values leave cmbUnit unchanged.
                ' Setting SelectedIndex fires SelectedIndexChanged only when the index actually
                ' changes. While a user's pick waits to be written, the combo keeps the pick.
                If flag_writeUnit = True Then

                ElseIf unit = 0 Then
                    cmbUnit.SelectedIndex = 0

                ElseIf unit = 1 Then
                    cmbUnit.SelectedIndex = 1

                End If
            End If
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()

        Catch ex As TimeoutException

            Open(ports)


        Catch ex As Exception


            Open(ports)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the serial number with {1, 16, 1} from reply bytes 3 (high) and 4 (low). Only the low
    ''' byte is padded, which is enough because the high byte leads: 0x01 and 0x05 give "1" + "05" =
    ''' "105", hex for 261.
    ''' </summary>
    Public Sub ReadSerialNo()

        Dim sendByte() As Byte
        Dim readByte() As Byte
        Dim bytesToRead As Integer
        Dim SrNo As Integer
        Dim LByte As String
        Dim srNoHex

        Try


            ' Clear the serial read and write buffers
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()
            sendByte = {1, 16, 1}

            If sp.IsOpen Then
                'Write the first command byte to the serial port

                sp.Write(sendByte, 0, sendByte.Length)

                Thread.Sleep(100)


                bytesToRead = sp.BytesToRead

                ReDim readByte(bytesToRead)
                sp.Read(readByte, 0, bytesToRead)

                ' LByte first holds the digit count of the low byte, as text, and then the padded
                ' digits.
                LByte = Len(Hex(readByte(4)))

                If LByte = "1" Then
                    LByte = "0" + Hex(readByte(4))

                Else
                    LByte = Hex(readByte(4))
                End If
                srNoHex = Hex(readByte(3)) + LByte

                SrNo = ConvertHexadecimalToDecimal(srNoHex)
                lblSrNo.Text = SrNo


            End If
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()


        Catch ex As TimeoutException
            Open(ports)


        Catch ex As Exception

            Open(ports)
        End Try

    End Sub
    ''' <summary>
    ''' Reads the zero offset with {1, 40, 1}. Reply byte 3 holds tenths of a degree °C biased by
    ''' 128, so 0..255 covers −12.8..12.7. Example: byte 103 gives (103 − 128) / 10 = −2.5 °C.
    ''' </summary>
    Public Sub ReadZeroOffsetInDegree()
        Dim zeroOffValByte As Byte  'value in byte
        Dim sendByte() As Byte
        Dim readByte() As Byte
        Dim bytesToRead As Integer

        Try


            ' Clear the serial read and write buffers
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()
            sendByte = {1, 40, 1}

            If sp.IsOpen Then
                'Write the first command byte to the serial port
                sp.Write(sendByte, 0, sendByte.Length)

                Thread.Sleep(100)


                bytesToRead = sp.BytesToRead

                ReDim readByte(bytesToRead)
                sp.Read(readByte, 0, bytesToRead)

                zeroOffValByte = readByte(3)
                ' The Byte widens to Integer before the subtraction, so bytes under 128 give
                ' negative offsets instead of wrapping.
                zeroOffValInDegrees = (zeroOffValByte - 128) / 10
                txtZeroOffsetInDegree.Text = zeroOffValInDegrees




            End If
            ' This check sits outside the IsOpen block, so with the port closed the previous
            ' zeroOffValInDegrees is shown in °F; −2.5 °C shows as 27.5.
            If cmbUnit.SelectedIndex = 1 Then
                txtZeroOffsetInDegree.Text = zeroOffValInDegrees * 1.8 + 32

            End If


            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()


        Catch ex As TimeoutException
            Open(ports)


        Catch ex As Exception

            Open(ports)

        End Try

    End Sub
    ''' <summary>
    ''' Sends the same request as ReadZeroOffsetInDegree but shows reply byte 3 without the bias.
    ''' Its hex digits are read back as a decimal integer, so 0x67 shows as 67, and a byte whose hex
    ''' has a letter fails that conversion and lands in the Catch. Failures here are only printed;
    ''' no rescan follows.
    ''' </summary>
    Public Sub ReadZeroOffsetVoltage()
        Dim ZeroOffValByte As Integer
        Dim sendByte() As Byte
        Dim readByte() As Byte
        Dim bytesToRead As Integer

        Try


            ' Clear the serial read and write buffers
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()
            sendByte = {1, 40, 1}

            If sp.IsOpen Then
                'Write the first command byte to the serial port
                sp.Write(sendByte, 0, sendByte.Length)

                Thread.Sleep(100)

                bytesToRead = sp.BytesToRead

                ReDim readByte(bytesToRead)
                sp.Read(readByte, 0, bytesToRead)
                ZeroOffValByte = Hex(readByte(3))
                txtZeroOffsetInDegree.Text = ZeroOffValByte
            End If
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()


        Catch ex As TimeoutException
            Debug.Print(ex.Message)


        Catch ex As Exception
            Debug.Print(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Sends {1, 1} and reads text up to the zero-byte NewLine. The first two characters of the
    ''' reply are dropped before display. If no zero byte arrives within 200 ms, ReadLine raises
    ''' TimeoutException, which is only printed.
    ''' </summary>
    Public Sub ReadDeviceName()


        Dim reply As String = ""


        Dim sendByte() As Byte


        Try
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()
            sendByte = {1, 1}
            If sp.IsOpen Then

                sp.Write(sendByte, 0, sendByte.Length)
                reply = sp.ReadLine
                lblDevName.Text = Mid(reply, 3)
            End If
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()


        Catch ex As TimeoutException
            Debug.Print(ex.Message)


        Catch ex As Exception
            Debug.Print(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Same exchange as ReadDeviceName but with {1, 14}, the command that ReadFromTransmitter also
    ''' uses as its probe. Here a failure asks Open for a rescan.
    ''' </summary>
    Public Sub ReadVersion()


        Dim reply As String = ""


        Dim sendByte() As Byte


        Try
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()
            sendByte = {1, 14}
            If sp.IsOpen Then

                sp.Write(sendByte, 0, sendByte.Length)
                reply = sp.ReadLine
                lblVersion.Text = Mid(reply, 3)
            End If
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()


        Catch ex As TimeoutException

            Open(ports)
        Catch ex As Exception
            Open(ports)

        End Try
    End Sub

    ''' <summary>
    ''' Reads the sensor type with {1, 37, 1}; reply byte 3 picks the combo index. Codes 0 through A
    ''' map to indices 0 through 10, FF also picks 0, and any other code leaves the selection as it
    ''' is. A changed index runs cmbSensorType_SelectedIndexChanged, which loads that type's
    ''' defaults and clears flag_read.
    ''' </summary>
    Public Sub ReadSensorType()

        Dim sendByte() As Byte
        Dim readByte() As Byte
        Dim bytesToRead As Integer
        Dim sensorTypeCode As String

        Try
            ' Clear the serial read and write buffers
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()

            sendByte = {1, 37, 1}

            If sp.IsOpen Then
                'Write the first command byte to the serial port
                sp.Write(sendByte, 0, sendByte.Length)
                Thread.Sleep(100)

                bytesToRead = sp.BytesToRead

                ReDim readByte(bytesToRead)
                sp.Read(readByte, 0, bytesToRead)
                ' Hex gives no leading zero, so the single-character strings below match bytes 0
                ' to 10.
                sensorTypeCode = Hex(readByte(3))

                If sensorTypeCode = "FF" Then
                    cmbSensorType.SelectedIndex = 0


                ElseIf sensorTypeCode = "0" Then
                    cmbSensorType.SelectedIndex = 0

                ElseIf sensorTypeCode = "1" Then
                    cmbSensorType.SelectedIndex = 1

                ElseIf sensorTypeCode = "2" Then
                    cmbSensorType.SelectedIndex = 2

                ElseIf sensorTypeCode = "3" Then
                    cmbSensorType.SelectedIndex = 3

                ElseIf sensorTypeCode = "4" Then
                    cmbSensorType.SelectedIndex = 4
                ElseIf sensorTypeCode = "5" Then
                    cmbSensorType.SelectedIndex = 5
                ElseIf sensorTypeCode = "6" Then
                    cmbSensorType.SelectedIndex = 6
                ElseIf sensorTypeCode = "7" Then
                    cmbSensorType.SelectedIndex = 7
                ElseIf sensorTypeCode = "8" Then
                    cmbSensorType.SelectedIndex = 8
                ElseIf sensorTypeCode = "9" Then
                    cmbSensorType.SelectedIndex = 9
                ElseIf sensorTypeCode = "A" Then
                    cmbSensorType.SelectedIndex = 10

                End If
            End If
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()

        Catch ex As TimeoutException

            Open(ports)


        Catch ex As Exception
            Open(ports)

        End Try

    End Sub

    ''' <summary>
    ''' Probe used by Open. It sends {1, 14}, waits 100 ms, and returns how many bytes came back,
    ''' discarding them. Any exception is printed and the count taken so far is returned, which is 0
    ''' if the count was never taken; Open treats 0 as no device.
    ''' </summary>
    Public Function ReadFromTransmitter() As Integer

        Dim sendByte() As Byte
        Dim bytesToRead As Integer


        Try
            ' Clear the serial read and write buffers
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()
            sendByte = {1, 14}
            If sp.IsOpen Then
                'Write the first command byte to the serial port
                sp.Write(sendByte, 0, sendByte.Length)

                Thread.Sleep(100)


                bytesToRead = sp.BytesToRead


            End If
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()

        Catch ex As TimeoutException
            Debug.Print(ex.Message)


        Catch ex As Exception
            Debug.Print(ex.Message)

        End Try
        Return bytesToRead
    End Function
    ''' <summary>
    ''' Walks the string from its last character and multiplies each digit's value by 16 to the
    ''' power of its place from the right. Example: "1A" gives 10 × 1 + 1 × 16 = 26, returned as the
    ''' text "26". An empty string gives "0".
    ''' </summary>
    Function ConvertHexadecimalToDecimal(ByVal HexVal As String) As String
        Dim length, i As Integer
        Dim Dec As Double
        Dim digit As Double
        length = Len(HexVal)
        For i = 0 To length - 1
            digit = HexToNo(Mid(HexVal, length - i, 1))
            Dec = Dec + digit * Math.Pow(16, i)
        Next i
        Return CStr(Dec)
    End Function

    ''' <summary>
    ''' Digit strings convert through VB's implicit String-to-Integer conversion. The letters A–F in
    ''' either case give 10–15, and anything else leaves the function's default of 0.
    ''' </summary>
    Public Function HexToNo(ByVal i As String) As Integer

        Select Case i
            Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                HexToNo = i
            Case "A", "a"
                HexToNo = 10
            Case "B", "b"
                HexToNo = 11
            Case "C", "c"
                HexToNo = 12
            Case "D", "d"
                HexToNo = 13
            Case "E", "e"
                HexToNo = 14
            Case "F", "f"
                HexToNo = 15
        End Select
    End Function
    ''' <summary>
    ''' Maps 0–15 to one hex character; digits come back as their decimal text, and values outside
    ''' 0–15 return Nothing.
    ''' </summary>
    Function NoToHex(ByVal i As Integer) As String
        Select Case i
            Case 0
                NoToHex = i
            Case 1
                NoToHex = i
            Case 2
                NoToHex = i
            Case 3
                NoToHex = i
            Case 4
                NoToHex = i
            Case 5
                NoToHex = i
            Case 6
                NoToHex = i
            Case 7
                NoToHex = i
            Case 8
                NoToHex = i
            Case 9
                NoToHex = i
            Case 10
                NoToHex = "A"
            Case 11
                NoToHex = "B"
            Case 12
                NoToHex = "C"
            Case 13
                NoToHex = "D"
            Case 14
                NoToHex = "E"
            Case 15
                NoToHex = "F"
        End Select


    End Function
    ''' <summary>
    ''' Adds the character codes of msg plus 3 and keeps the last two upper-case hex digits.
    ''' Example: "AB" gives 65 + 66 + 3 = 134 = 0x86, so "86". A sum of 256 or more keeps only the
    ''' digits of its low byte. The Substring needs a sum of at least 16 so that two digits exist.
    ''' </summary>
    Function getChecksum(ByVal msg As String) As String
        Dim Sum As Integer
        Dim checksum As String
        Dim ch As String
        Dim i, ch1 As Integer

        For i = 0 To msg.Length - 1
            ch = msg(i)
            ch1 = Asc(ch)
            Sum += ch1
        Next
        Sum += 3
        checksum = Convert.ToString(Sum, 16).ToUpper()
        checksum = checksum.Substring(checksum.Length - 2)

        Return checksum


    End Function
    ''' <summary>
    ''' Reads every parameter on the UI thread. Unit comes before sensor type so that, if the type
    ''' changes, its defaults load in the device's unit; ReaddataMinMax then overwrites the limits
    ''' with the device's values.
    ''' </summary>
    Private Sub btnRead_Click(sender As System.Object, e As System.EventArgs) Handles btnRead.Click

        flag_read = False
        ' The one-second pause lets a ReadUnit already under way on the worker thread finish
        ' before this handler uses sp.
        Thread.Sleep(1000)

        ReadUnit()
        ReadSensorType()

        ReaddataMinMax()

        ReadDeviceName()
        ReadVersion()
        ReadZeroOffsetInDegree()
        ReadSerialNo()

        MsgBox("Read From Transmitter")

        ' Polling resumes only after the message box is closed.
        flag_read = True

    End Sub
    ''' <summary>
    ''' Sends {1, 39, 0, code}, where code is 0 for index 0 and 1 otherwise. It waits 100 ms, drops
    ''' the reply, then reads the unit back while flag_writeUnit is still set. The flag is cleared
    ''' at the end on every path, including exceptions.
    ''' </summary>
    Public Function WriteUnit() As String

        Dim sendByte() As Byte
        Dim readByte() As Byte
        Dim bytesToRead As Integer

        Try
            ' Clear the serial read and write buffers
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()

            If cmbUnit.SelectedIndex = 0 Then
                sendByte = {1, 39, 0, 0}
            Else
                sendByte = {1, 39, 0, 1}
            End If

            If sp.IsOpen Then
                'Write the first command byte to the serial port

                sp.Write(sendByte, 0, sendByte.Length)


                Thread.Sleep(100)


                bytesToRead = sp.BytesToRead

                ReDim readByte(bytesToRead)

                sp.Read(readByte, 0, bytesToRead)
                Thread.Sleep(100)
                ReadUnit()
            End If
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()
        Catch ex As TimeoutException
            Debug.Print(ex.Message)

        Catch ex As Exception
            Debug.Print(ex.Message)

        End Try
        flag_writeUnit = False
    End Function

    ''' <summary>
    ''' Checks the limit boxes in °C against the sensor range and the minimum span, shows a message
    ''' for each failed check, and sends the limits only when all checks pass. The frame is {1, 32,
    ''' 0, lowHi, lowLo, highHi, highLo}, where each limit is °C + 270, rounded to an integer, high
    ''' byte first. Both range flags are cleared on every path through the If.
    ''' </summary>
    Public Function WriteSubRange() As String

        sp.DiscardInBuffer()
        sp.DiscardOutBuffer()


        ' Limits that are empty or not a number are not sent.
        If IsNumeric(txtLowerLimit.Text) And IsNumeric(txtHigherLimit.Text) Then

            Dim minimumSpan As Double
            Dim upperLimit As Double
            ' This local lowerLimit hides the field of the same name, so the field keeps the last
            ' device value until ReaddataMinMax refreshes it.
            Dim lowerLimit As Double
            Dim sensorSpan As Double
            Dim lowRange As Double
            Dim highRange As Double

            lowerLimit = txtLowerLimit.Text
            upperLimit = txtHigherLimit.Text

            sensorSpan = upperLimit - lowerLimit
            minimumSpan = lblMinRange.Text
            lowRange = Val(lblRange1.Text)
            highRange = Val(lblRange2.Text)
            If cmbUnit.SelectedIndex = 1 Then
                ' 0.5556 approximates 5/9. Example: −148 °F gives −180 × 0.5556 = −100.008, which
                ' later becomes 169.992 and rounds to 170.
                lowerLimit = (lowerLimit - 32) * 0.5556
                upperLimit = (upperLimit - 32) * 0.5556
                minimumSpan = (minimumSpan - 32) * 0.5556
                ' The sensor range labels show °F as well and are converted the same way, so every
                ' check below compares °C with °C.
                lowRange = (lowRange - 32) * 0.5556
                highRange = (highRange - 32) * 0.5556
                sensorSpan = upperLimit - lowerLimit
            End If


            If upperLimit > highRange Then
                MsgBox("Higher Limit Should Be Smaller Than Highest Range  ")
            End If

            If sensorSpan < Val(minimumSpan) Then
                MsgBox("The Difference Between Lower And Higher limit Must Be Equal to the Minimum Span ")
            End If

            If lowerLimit < lowRange Then
                MsgBox("Lower limit Should Be Greater Than Lowest Range  ")
            End If
            If lowerLimit > highRange Then
                MsgBox("Higher limit Should Be Samller Than Higher Range  ")
            End If

            ' The empty branches leave any failed check unsent; only the Else sends, so the
            ' messages above are the only feedback.
            If lowerLimit < lowRange Or lowerLimit > highRange Or sensorSpan < minimumSpan Then

            ElseIf upperLimit > highRange Or sensorSpan < minimumSpan Or lowerLimit < lowRange Then


            Else

                Dim lowerLimitInt As Integer
                Dim upperLimitInt As Integer
                lowerLimit = lowerLimit + 270
                upperLimit = upperLimit + 270

                ' CInt rounds to the nearest integer, and halves go to the even neighbour.
                lowerLimitInt = CInt(lowerLimit)
                upperLimitInt = CInt(upperLimit)
                Dim sendByte() As Byte
                sendByte = {1, 32, 0, 1, 2, 17, 18}

                Dim higherLimitByte() As Byte
                Dim lowerLimitByte() As Byte
                ' BitConverter returns the Integer's bytes in machine order, so on little-endian
                ' x86 index 0 is the low byte. Example: 760 °C becomes 1030 = 0x0406 and goes out
                ' as 04 06.
                lowerLimitByte = BitConverter.GetBytes(lowerLimitInt)
                higherLimitByte = BitConverter.GetBytes(upperLimitInt)

                sendByte(3) = lowerLimitByte(1)
                sendByte(4) = lowerLimitByte(0)
                sendByte(5) = higherLimitByte(1)
                sendByte(6) = higherLimitByte(0)

                Try

                    If sp.IsOpen Then
                        'Write the first command byte to the serial port


                        sp.Write(sendByte, 0, sendByte.Length)

                        Thread.Sleep(100)

                        Dim bytesToRead As Integer = sp.BytesToRead

                        Dim readByte(bytesToRead) As Byte

                        sp.Read(readByte, 0, bytesToRead)
                        Thread.Sleep(100)
                        ReaddataMinMax()
                    End If

                Catch ex As TimeoutException
                    ' Here a failure rescans only if the port has closed; an open port that timed
                    ' out is left for the next pass.
                    If sp.IsOpen = False Then
                        Open(ports)
                    End If

                Catch ex As Exception
                    If sp.IsOpen = False Then
                        Open(ports)
                    End If

                End Try
            End If
        End If
        flag_writeMaxRange = False
        flag_writeMinRange = False

    End Function

    ''' <summary>
    ''' Sends {1, 37, 0, index} for combo index 0–10, waits, drops the reply, and reads the type
    ''' back. With no selection, the array keeps its first value, {1, 37, 1}. When the worker runs
    ''' this, WriteSubRange follows and sends the default limits that the type handler put in the
    ''' boxes.
    ''' </summary>
    Public Function WriteSensorType() As String


        Dim sendByte() As Byte = {1, 37, 1}
        Dim readByte() As Byte
        Dim bytesToRead As Integer

        Try
            ' Clear the serial read and write buffers
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()
            If cmbSensorType.SelectedIndex = 0 Then
                sendByte = {1, 37, 0, 0}
            ElseIf cmbSensorType.SelectedIndex = 1 Then
                sendByte = {1, 37, 0, 1}
            ElseIf cmbSensorType.SelectedIndex = 2 Then
                sendByte = {1, 37, 0, 2}
            ElseIf cmbSensorType.SelectedIndex = 3 Then
                sendByte = {1, 37, 0, 3}
            ElseIf cmbSensorType.SelectedIndex = 4 Then
                sendByte = {1, 37, 0, 4}
            ElseIf cmbSensorType.SelectedIndex = 5 Then
                sendByte = {1, 37, 0, 5}
            ElseIf cmbSensorType.SelectedIndex = 6 Then
                sendByte = {1, 37, 0, 6}
            ElseIf cmbSensorType.SelectedIndex = 7 Then
                sendByte = {1, 37, 0, 7}
            ElseIf cmbSensorType.SelectedIndex = 8 Then
                sendByte = {1, 37, 0, 8}
            ElseIf cmbSensorType.SelectedIndex = 9 Then
                sendByte = {1, 37, 0, 9}
            ElseIf cmbSensorType.SelectedIndex = 10 Then
                sendByte = {1, 37, 0, 10}
            End If


            If sp.IsOpen Then
                sp.Write(sendByte, 0, sendByte.Length)


                Thread.Sleep(100)


                bytesToRead = sp.BytesToRead

                ReDim readByte(bytesToRead)

                sp.Read(readByte, 0, bytesToRead)
                Thread.Sleep(100)
                ReadSensorType()
            End If
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()

        Catch ex As TimeoutException
            Debug.Print(ex.Message)

        Catch ex As UnauthorizedAccessException

            Debug.Print(ex.Message)

        Catch ex As Exception

            Debug.Print(ex.Message)
        End Try

        flag_writeSensorType = False
    End Function

    ''' <summary>
    ''' Checks the offset box against the bounds for the active unit, encodes the value as tenths of
    ''' °C plus 128, sends {1, 40, 0, code}, and reads it back. The °F bounds 8.96 and 54.86 are
    ''' −12.8 and 12.7 °C run through × 1.8 + 32. Out-of-range input shows a message and reloads the
    ''' device value into the box.
    ''' </summary>
    Public Function Write_ZeroOffsetInDegree() As String

        Dim sendByte() As Byte
        Dim readByte() As Byte
        Dim zeroOffsetInCelsius As Double
        Dim zeroOffsetCode As Integer

        Dim zeroOffsetInDegInt2 As Double
        Dim bytesToRead As Integer


        Try
            ' Clear the serial read and write buffers
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()


            If cmbUnit.SelectedIndex = 1 Then
                ' The text converts implicitly to Double here as well. These bounds keep the
                ' encoded code within 0..255.
                If txtZeroOffsetInDegree.Text <= 54.86 And txtZeroOffsetInDegree.Text >= 8.96 Then

                    zeroOffsetInDegInt2 = Val(txtZeroOffsetInDegree.Text)
                    zeroOffsetInCelsius = (zeroOffsetInDegInt2 - 32) / 1.8

                    ' Example: 27.5 °F gives −2.5 °C, and the code is −25 + 128 = 103.
                    zeroOffsetCode = CInt((zeroOffsetInCelsius * 10) + 128)

                    sendByte = {1, 40, 0, (zeroOffsetCode)}
                    If sp.IsOpen Then

                        sp.Write(sendByte, 0, sendByte.Length)


                        Thread.Sleep(100)


                        bytesToRead = sp.BytesToRead

                        ReDim readByte(bytesToRead)
                        sp.Read(readByte, 0, bytesToRead)
                        Thread.Sleep(100)
                        ReadZeroOffsetInDegree()
                    End If
                Else
                    MsgBox("The Zero offset voltage value Should be in 8.96 to 54.86 Range")
                    ReadZeroOffsetInDegree()
                End If

            ElseIf cmbUnit.SelectedIndex = 0 Then
                ' VB converts the text to Double for these comparisons. Text that is not a number
                ' throws, ends in the Catch below, which shows why, and the flag is still cleared
                ' afterwards.
                If txtZeroOffsetInDegree.Text >= -12.8 And txtZeroOffsetInDegree.Text <= 12.7 Then

                    zeroOffsetInDegInt2 = (txtZeroOffsetInDegree.Text * 10) + 128

                    ' Math.Round rounds halves to even: 1.25 gives 140.5, which is sent as 140.
                    sendByte = {1, 40, 0, (Math.Round(zeroOffsetInDegInt2))}

                    If sp.IsOpen Then

                        sp.Write(sendByte, 0, sendByte.Length)

                        Thread.Sleep(100)

                        bytesToRead = sp.BytesToRead

                        ReDim readByte(bytesToRead)
                        sp.Read(readByte, 0, bytesToRead)
                        Thread.Sleep(100)


                        ReadZeroOffsetInDegree()

                    End If
                Else
                    MsgBox("The Zero offset voltage value Should be in -12.8 to 12.7 Range")
                    ReadZeroOffsetInDegree()
                End If

            End If

            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()

        Catch ex As TimeoutException
            Debug.Print(ex.Message)

        Catch ex As Exception
            ' Unlike the other write routines, a general failure here is shown to the user.
            MsgBox(ex.Message)
        End Try

        flag_writeZeroOffsetInDegree = False

    End Function
    ''' <summary>
    ''' Sends the °C offset from the box as tenths plus 128 without reading the reply, then shows
    ''' the raw byte through ReadZeroOffsetVoltage. Val turns text that is not a number into 0,
    ''' which is sent as 128.
    ''' </summary>
    Private Sub WriteZeroOffsetInDeg()

        sp.DiscardInBuffer()
        sp.DiscardOutBuffer()

        Dim sendByte() As Byte
        Dim offsetVoltage As Double
        offsetVoltage = Val(txtZeroOffsetInDegree.Text)
        If offsetVoltage < -12.8 Or offsetVoltage > 12.7 Then
            MsgBox("The Offset Voltage value Should be in -12.8 to 12.7  Range")
        Else

            offsetVoltage = (offsetVoltage * 10) + 128
            Try

                sendByte = {1, 40, 0, (Math.Round(offsetVoltage))}

                If sp.IsOpen Then


                    sp.Write(sendByte, 0, sendByte.Length)

                    Thread.Sleep(100)

                    Thread.Sleep(100)
                    ReadZeroOffsetVoltage()
                End If
                sp.DiscardInBuffer()
                sp.DiscardOutBuffer()

            Catch ex As TimeoutException
                Debug.Print(ex.Message)

            Catch ex As Exception
                Debug.Print(ex.Message)
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Writes sensor type, unit, limits and zero offset in that order on the UI thread, and each
    ''' routine reads its value back. WriteSubRange converts the limits with the unit box's current
    ''' index.
    ''' </summary>
    Private Sub btnWrite_Click(sender As System.Object, e As System.EventArgs) Handles btnWrite.Click
        flag_read = False
        Thread.Sleep(1000)
        WriteSensorType()
        WriteUnit()
        WriteSubRange()

        Write_ZeroOffsetInDegree()


        MsgBox("Write Successfully")

        flag_read = True

    End Sub

    Private Sub btn_readParameters_Click(sender As System.Object, e As System.EventArgs) Handles btn_readParameters.Click
        ReadSerialNo()


    End Sub
    Private Sub btn_writeParameter_Click(sender As System.Object, e As System.EventArgs) Handles btn_writeParameter.Click

    End Sub

    Sub read()
        Thread.Sleep(1000)

    End Sub


    ''' <summary>
    ''' Redraws the limits, sensor range, minimum span and zero offset in the chosen unit from the
    ''' °C fields, not from the boxes, so switching back and forth adds no rounding. Example:
    ''' lowerLimit −100 shows −148 in °F and −100 again in °C. flag_read is cleared and left for a
    ''' read or write sequence to set again.
    ''' </summary>
    Private Sub cmbUnit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbUnit.SelectedIndexChanged
        flag_read = False
        If cmbUnit.Items.Count > 0 Then
            If cmbUnit.SelectedIndex = 1 Then
                ' Before any device read, the String fields are Nothing, which VB converts to 0,
                ' so these boxes show 32.
                txtLowerLimit.Text = (lowerLimit * 1.8) + 32
                txtHigherLimit.Text = (higherLimit * 1.8) + 32
                lblMinRange.Text = (MinimumRange * 1.8) + 32
                lblRange1.Text = (lowestRange * 1.8) + 32
                lblRange2.Text = (highestRange * 1.8) + 32
                txtZeroOffsetInDegree.Text = (zeroOffValInDegrees * 1.8) + 32
                lblUnit1.Text = cmbUnit.SelectedItem.ToString
                lblUnit2.Text = cmbUnit.SelectedItem.ToString
                lblUnit3.Text = cmbUnit.SelectedItem.ToString
                lblUnit4.Text = cmbUnit.SelectedItem.ToString
                lblUnit5.Text = cmbUnit.SelectedItem.ToString

            Else

                txtLowerLimit.Text = CDbl(lowerLimit)
                txtHigherLimit.Text = CDbl(higherLimit)
                lblMinRange.Text = CDbl(MinimumRange)
                lblRange1.Text = CDbl(lowestRange)
                lblRange2.Text = CDbl(highestRange)
                txtZeroOffsetInDegree.Text = zeroOffValInDegrees

                lblUnit1.Text = cmbUnit.SelectedItem.ToString
                lblUnit2.Text = cmbUnit.SelectedItem.ToString
                lblUnit3.Text = cmbUnit.SelectedItem.ToString
                lblUnit4.Text = cmbUnit.SelectedItem.ToString
                lblUnit5.Text = cmbUnit.SelectedItem.ToString

            End If
        End If

    End Sub


    ''' <summary>
    ''' It scans for the device, then polls the unit while flag_read is set and carries out any
    ''' write whose flag an edit has raised. Each write reads the boxes, may show a message and
    ''' reads back, so it runs on the UI thread through Invoke. The GoTo restarts the scan whenever
    ''' the loop ends.
    ''' </summary>
    Private Sub BW1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BW1.DoWork
Scan:
        ' The scan and the unit poll set control text from this thread. With this check off, those
        ' calls do not throw InvalidOperationException from the non-UI thread.
        CheckForIllegalCrossThreadCalls = False

        ' Open blocks this thread for the whole scan, including each port's 100 ms probe.
        Open(ports)


        If sp.IsOpen = True Then

            ' Each pass runs one ReadUnit when polling is on, then every raised write in the order
            ' type, unit, limits, offset.
            Do While flag_Start = True
                If flag_read = True Then


                    ReadUnit()

                End If

                If flag_writeSensorType = True Then
                    ' WriteSubRange follows the type write so that the default limits loaded by
                    ' the type handler are sent as well.
                    Invoke(New MethodInvoker(AddressOf WriteSensorType))
                    Invoke(New MethodInvoker(AddressOf WriteSubRange))
                End If

                If flag_writeUnit = True Then
                    Invoke(New MethodInvoker(AddressOf WriteUnit))

                End If

                ' WriteSubRange clears both limit flags, so when both are raised the second check
                ' finds False and the limits go out once.
                If flag_writeMaxRange = True Then
                    Invoke(New MethodInvoker(AddressOf WriteSubRange))

                End If
                If flag_writeMinRange = True Then
                    Invoke(New MethodInvoker(AddressOf WriteSubRange))
                End If

                If flag_writeZeroOffsetInDegree = True Then
                    Invoke(New MethodInvoker(AddressOf Write_ZeroOffsetInDegree))
                End If

                ' A port that has closed starts a rescan without leaving the loop.
                If sp.IsOpen = False Then
                    Open(ports)
                End If

            Loop

        Else

            ' With no device found, Open is retried until a port stays open.
            Do While sp.IsOpen = False
                Open(ports)
            Loop

        End If

        GoTo Scan


    End Sub




    ''' <summary>
    ''' A write is queued once when focus leaves the box rather than on every keystroke.
    ''' </summary>
    Private Sub txtZeroOffsetInDegree_Validated(sender As System.Object, e As System.EventArgs) Handles txtZeroOffsetInDegree.Validated
        flag_writeZeroOffsetInDegree = True
        flag_read = False

    End Sub
    Private Sub txtSrno_TextChanged(sender As System.Object, e As System.EventArgs)
        flag_writeSerialNo = True
        flag_read = False

    End Sub

    Private Sub txtmACurrent_TextChanged(sender As System.Object, e As System.EventArgs)
        flag_write4mACurrent = True
        flag_read = False

    End Sub

    Private Sub txtOffsetVol_TextChanged(sender As System.Object, e As System.EventArgs)
        flag_writeOffsetVolt = True
        flag_read = False

    End Sub

    ''' <summary>
    ''' WriteSubRange sends both limits, whichever box raised the flag.
    ''' </summary>
    Private Sub txtLowerLimit_Validated(sender As System.Object, e As System.EventArgs) Handles txtLowerLimit.Validated
        flag_writeMinRange = True
        flag_read = False

    End Sub

    Private Sub txtHigherLimit_Validated(sender As System.Object, e As System.EventArgs) Handles txtHigherLimit.Validated
        flag_writeMaxRange = True
        flag_read = False

    End Sub

    Private Sub txtGain1_TextChanged(sender As System.Object, e As System.EventArgs)
        flag_writeGain1 = True
        flag_read = False

    End Sub
    Private Sub txtGain2_TextChanged(sender As System.Object, e As System.EventArgs)
        flag_writeGain2 = True
        flag_read = False

    End Sub

    Private Sub txtGain3_TextChanged(sender As System.Object, e As System.EventArgs)
        flag_writeGain3 = True
        flag_read = False

    End Sub

    Private Sub txtGain4_TextChanged(sender As System.Object, e As System.EventArgs)
        flag_writeGain4 = True
        flag_read = False

    End Sub
    Private Sub txtGain5_TextChanged(sender As System.Object, e As System.EventArgs)
        flag_writeGain5 = True
        flag_read = False

    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on a user's pick, not when ReadSensorType sets
    ''' SelectedIndex, so device read-backs do not queue writes.
    ''' </summary>
    Private Sub cmbSensorType_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cmbSensorType.SelectionChangeCommitted
        flag_writeSensorType = True
        flag_read = False

    End Sub

    ''' <summary>
    ''' As with the sensor type, only a user's pick raises this event, so ReadUnit setting the index
    ''' does not queue a write.
    ''' </summary>
    Private Sub cmbUnit_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cmbUnit.SelectionChangeCommitted
        flag_writeUnit = True
        flag_read = False

    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs)

        ' A WMI query on Win32_PnPSignedDriver for the driver named in the query; each match's
        ' DeviceName is shown in turn.
        Dim searcher As New ManagementObjectSearcher("Select * from WIN32_pnpSignedDriver where name ='Silicon Labs CP210x USB to UART Bridge'")
        For Each device As ManagementObject In searcher.Get
            Dim portname As Object = device.GetPropertyValue("DeviceName").ToString
            MsgBox(portname)
        Next

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs)

        ' Shows the DeviceName of every signed driver, one message box each.
        Dim Searcher As New ManagementObjectSearcher("Select * from WIN32_pnpSignedDriver")
        For Each device As ManagementObject In Searcher.Get
            Dim portname = device.GetPropertyValue("DeviceName")
            MsgBox(portname)

            If portname = "cOMMUNICATION pORT" Then
                MsgBox(portname)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Sends a fixed set of default frames one after another without reading any reply, waits 100
    ''' ms, and then reads the parameters back into the form. Replies that arrive during the writes
    ''' stay in the input buffer until ReadUnit discards it. stLabel1 reports success once the block
    ''' completes, even when the port was closed and nothing was sent.
    ''' </summary>
    Private Sub btnDefWrite_Click(sender As System.Object, e As System.EventArgs) Handles btnDefWrite.Click

        flag_read = False
        stLabel1.Text = ""

        Try
            Thread.Sleep(1000)
            sp.DiscardInBuffer()
            sp.DiscardOutBuffer()
            Dim sendBytes() As Byte


            ' The first three frames use the layouts of WriteSensorType, WriteUnit and the
            ' zero-offset writes: index 0, unit 0, and code 128, which reads back as an offset of
            ' 0.0.
            sendBytes = {1, 37, 0, 0}

            If sp.IsOpen Then
                sp.Write(sendBytes, 0, sendBytes.Length)
                sendBytes = {1, 39, 0, 0}

                sp.Write(sendBytes, 0, sendBytes.Length)
                sendBytes = {1, 40, 0, 128}

                sp.Write(sendBytes, 0, sendBytes.Length)
                sendBytes = {1, 32, 0, 1, 214, 4, 6}

                sp.Write(sendBytes, 0, sendBytes.Length)
                sendBytes = {1, 32, 0, 1, 214, 2, 158}

                sp.Write(sendBytes, 0, sendBytes.Length)
                sendBytes = {1, 41, 0, 128, 0}

                sp.Write(sendBytes, 0, sendBytes.Length)

                sendBytes = {1, 38, 0, 135}

                sp.Write(sendBytes, 0, sendBytes.Length)

                sendBytes = {1, 16, 0, 0, 255}
                sp.Write(sendBytes, 0, sendBytes.Length)

                Thread.Sleep(100)
                ReadUnit()
                ReadSensorType()

                ReaddataMinMax()

                ReadZeroOffsetInDegree()
                ReadSerialNo()


            End If
            stLabel1.Text = "Write Successful"
        Catch ex As TimeoutException
            MsgBox(ex.Message)

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
        flag_read = True
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub txtRTDCurrent_TextChanged(sender As System.Object, e As System.EventArgs)
        flag_RTDCurrent = True
        flag_read = False

    End Sub


    Private Sub txtLowerLimit_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtLowerLimit.TextChanged

    End Sub

    Private Sub txtHigherLimit_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtHigherLimit.TextChanged

    End Sub

    Private Sub txtZeroOffsetInDegree_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtZeroOffsetInDegree.TextChanged

    End Sub

    Private Sub BtnOn_Click(sender As System.Object, e As System.EventArgs) Handles BtnOn.Click

    End Sub

    Private Sub Label5_Click(sender As System.Object, e As System.EventArgs) Handles Label5.Click

    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    Private Sub StatusStrip1_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles StatusStrip1.ItemClicked

    End Sub

    Private Sub lblUnit5_Click(sender As System.Object, e As System.EventArgs) Handles lblUnit5.Click

    End Sub
End Class
