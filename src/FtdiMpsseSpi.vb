''' <summary>
''' Drives the chip's MPSSE engine as an SPI master. Chip selects are bits of the low GPIO byte,
''' set with &amp;H80 packets around each data opcode. SetMpsseSpiMode and then
''' SetClockFrequencyMHz must run before any transfer.
''' </summary>
Public Class FtdiMpsseSpi
    Inherits IDTftdi
    'Intended to work with API dll from http://www.ftdichip.com/Drivers/D2XX.htm for Windows 7.
    'Tested with Windows 7 SP1 64-bit version 
    '  FTD2XX.dll Version 2.12.04.0000
    '  FTD2XX_NET Version 1.0.12.0 (Visual studio extension from http://www.ftdichip.com/Drivers/D2XX.htm)
    '  FTCLEANUP.exe 32-bit Version 1.03.0000 from same URL

    Public Enum ChipSelect
        ''' <summary>
        ''' None is zero, so masking with it leaves every chip select at its idle level and the
        ''' data is clocked with no pin pulled low.
        ''' </summary>
        None = &H0
        ''' <summary>
        ''' Each member is one bit of the low GPIO byte. The default idle value &amp;HF8 sets
        ''' exactly these five bits, so all chip selects idle high.
        ''' </summary>
        Cs0 = &H8  ' --C3------------------Chip select
        Cs1 = &H10  ' --C4------------------Chip select
        Cs2 = &H20 ' --C5------------------Chip select
        Cs3 = &H40 ' --C6------------------Chip select
        Cs4 = &H80  ' --C7------------------Chip select
    End Enum

    ''' <summary>
    ''' The one flush byte is the trailing &amp;H87 opcode, which makes the chip send any reply
    ''' at once instead of waiting for the latency timer.
    ''' </summary>
    Public Const FLUSH_LENGTH As UInt32 = 1  'Number of byte transfers to flush buffers back to PC.  3 is maximum

    ''' <summary>
    ''' Each repeat is one three-byte &amp;H80 packet, so three repeats are the nine bytes that
    ''' lead every transfer. The buffer sizes in the write methods depend on this count.
    ''' </summary>
    Public Const CHIP_SELECT_LOW_REPEAT_COUNT As UInt32 = &H3 'Number of data packets CS should be held low before or after data bytes transmitted.
    Public Const CHIP_SELECT_HIGH_REPEAT_COUNT As UInt32 = 12 'Number of data packets CS should be held high after data bytes transmitted.

    ''' <summary>
    ''' 30 MHz is 60 MHz / ((0 + 1) * 2), the clock with a divisor of zero.
    ''' </summary>
    Public Const MAX_CLOCK_FREQ_MHZ As Double = 30.0#       'Max settable frequency
    Public Const MIN_CLOCK_FREQ_MHZ As Double = 0.000010     ' Min settable frequency

    Public Const MAX_NUMBER_FTDI_BOARDS As Integer = 32

    ''' <summary>
    ''' &amp;H11, &amp;H13 and &amp;H31 all carry the opcode followed by (length - 1) as low
    ''' byte then high byte.
    ''' </summary>
    Public Const WRITE_BYTE_HEADER_LENGTH As UInt32 = 3  'Opcode + Low byte length + high byte length
    ''' <summary>
    ''' &amp;H80 or &amp;H82 opcode, pin value byte, direction byte.
    ''' </summary>
    Public Const WRITE_GPIO_HEADER_LENGTH As UInt32 = 3
    ''' <summary>
    ''' Opcode, bit count minus one, data byte.
    ''' </summary>
    Public Const WRITE_BITS_MESSAGE_LENGTH As UInt32 = 3

    'Used to collect values of output bits of port D, blindly doesn't reflect real latched output values if external source is driving spi_miso.
    Public Const FT_MPSSE_CLOCK_VALUE As Integer = 1
    Public Const FT_MPSSE_MOSI_VALUE As Integer = 2
    Public Const FT_MPSSE_MISO_VALUE As Integer = 4

    Public Const SPI_MODE As Byte = 0
    Private _FT_MPSSE_LOW_BUS_IDLE_VALUE As Byte    '--This value will be loaded on port D upon setting of spi mode.
    Private _FT_MPSSE_LOW_BUS_IDLE_DIR As Byte      '--Direction value bit 1 is output, bit 0 is output active., bits grouped by mosi,clock,cs lowest 3 bits.
    Private _FT_MPSSE_HIGH_BUS_IDLE_VALUE As Byte  '--This value will be loaded on port C upon setting of spi mode.
    Private _FT_MPSSE_HIGH_BUS_IDLE_DIR As Byte    '--Direction value bit 1 is output, bit 0 is output active., bits grouped by mosi,clock,cs lowest 3 bits.

    Private _GPIO_PORT_C_DIRECTION As Byte = &H0I
    Private _GPIO_PORT_C_VALUE As Byte = &H0I

    'These can be overridden by specific instances.
    Dim DEFAULT_FT_MPSSE_LOW_BUS_IDLE_VALUE As Byte = &HF8I
    Dim DEFAULT_FT_MPSSE_LOW_BUS_IDLE_DIR As Byte = &HF8I
    Dim DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_VALUE As Byte = &H0I
    Dim DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_DIR As Byte = &H0I

    Public Property FT_MPSSE_LOW_BUS_IDLE_VALUE As Byte
        Get
            Return Me._FT_MPSSE_LOW_BUS_IDLE_VALUE
        End Get
        Set(value As Byte)
            Me._FT_MPSSE_LOW_BUS_IDLE_VALUE = value
        End Set
    End Property

    Public Property FT_MPSSE_LOW_BUS_IDLE_DIR As Byte
        Get
            Return Me._FT_MPSSE_LOW_BUS_IDLE_DIR
        End Get
        Set(value As Byte)
            Me._FT_MPSSE_LOW_BUS_IDLE_DIR = value
        End Set
    End Property

    Public Property FT_MPSSE_HIGH_BUS_IDLE_VALUE As Byte
        Get
            Return Me._FT_MPSSE_HIGH_BUS_IDLE_VALUE
        End Get
        Set(value As Byte)
            Me._FT_MPSSE_HIGH_BUS_IDLE_VALUE = value
        End Set
    End Property

    Public Property FT_MPSSE_HIGH_BUS_IDLE_DIR As Byte
        Get
            Return Me._FT_MPSSE_HIGH_BUS_IDLE_DIR
        End Get
        Set(value As Byte)
            Me._FT_MPSSE_HIGH_BUS_IDLE_DIR = value
        End Set
    End Property
    ''' <summary>
    ''' Stays zero until SetClockFrequencyMHz runs. The delays after WriteSpiBytes and
    ''' WriteSpiBytesWithReadback divide by this value.
    ''' </summary>
    Private pvt_clockFrequencyMHz As Double = 0.000000

    Protected Status As FTD2XX.FTDI.FT_STATUS
    ''' <summary>
    ''' Both constructors load the default idle values, so SetMpsseSpiMode always has levels and
    ''' directions to write.
    ''' </summary>
    Public Sub New()
        DefineLocalVariables()
    End Sub

    Public Sub New(ByRef configuration As FTDI_BOARD_CONFIGURATION)
        MyBase.New(configuration)
        DefineLocalVariables()
    End Sub

    Private Sub DefineLocalVariables()

        Me.FT_MPSSE_LOW_BUS_IDLE_VALUE = Me.DEFAULT_FT_MPSSE_LOW_BUS_IDLE_VALUE
        Me.FT_MPSSE_LOW_BUS_IDLE_DIR = Me.DEFAULT_FT_MPSSE_LOW_BUS_IDLE_DIR
        Me.FT_MPSSE_HIGH_BUS_IDLE_VALUE = Me.DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_VALUE
        Me.FT_MPSSE_HIGH_BUS_IDLE_DIR = Me.DEFAULT_FT_MPSSE_HIGH_BUS_IDLE_DIR

    End Sub

    ''' <summary>
    ''' Brings the chip from reset into MPSSE mode and checks that it parses commands. It then
    ''' loads the idle GPIO levels and turns off loopback, divide-by-five, adaptive and
    ''' three-phase clocking. The clock rate is not set here.
    ''' </summary>
    Public Sub SetMpsseSpiMode()

        'pg 29 - load setup bit fields with values
        'pg 27 - load state with default values
        'pg 30 - open device <not called here - done in setup>
        Me.Status = FTD2XX.FTDI.FT_STATUS.FT_OK
        Me.Status = Me.ResetDevice()

        If Me.Status <> FTD2XX.FTDI.FT_STATUS.FT_OK Then
            Throw New Exception("ftdiMpsseSpi.vb Call to FTD2XX_NET.ResetDevice returned error " + Me.Status.ToString)
        End If

        ' Mode 0 resets the MPSSE and mode 2 enables it. No opcode may be sent before the
        ' second call succeeds.
        Me.Status = Me.SetBitMode(&H0I, &H0I)

        If Me.Status <> FTD2XX.FTDI.FT_STATUS.FT_OK Then
            Throw New Exception("ftdiMpsseSpi.vb Call to FTD2XX_NET.setBitMode returned error " + Me.Status.ToString)
        End If

        System.Threading.Thread.Sleep(20)

        Me.Status = Me.SetBitMode(&H0I, 2)

        If Me.Status <> FTD2XX.FTDI.FT_STATUS.FT_OK Then
            Throw New Exception("ftdiMpsseSpi.vb Call to FTD2XX_NET.setBitMode returned error " + Me.Status.ToString)
        End If

        System.Threading.Thread.Sleep(150)

        Me.Status = Me.SetLatency(Me.LATENCY)

        If Me.Status <> FTD2XX.FTDI.FT_STATUS.FT_OK Then
            Throw New Exception("ftdiMpsseSpi.vb Call to FTD2XX_NET.SetLatency returned error " + Me.Status.ToString)
        End If

        ' &H100 selects RTS/CTS flow control. The two zeros are the unused XON and XOFF
        ' characters.
        Me.Status = Me.SetFlowControl(&H100, &H0I, &H0I)

        If Me.Status <> FTD2XX.FTDI.FT_STATUS.FT_OK Then
            Throw New Exception("ftdiMpsseSpi.vb Call to FTD2XX_NET.SetFlowControl returned error " + Me.Status.ToString)
        End If

        Me.Status = Me.SetTimeouts(Me.RX_TIMEOUT, Me.TX_TIMEOUT)

        If Me.Status <> FTD2XX.FTDI.FT_STATUS.FT_OK Then
            Throw New Exception("ftdiMpsseSpi.vb Call to FTD2XX_NET.SetTimeouts returned error " + Me.Status.ToString)
        End If

        ' Clears stale receive bytes first, so they cannot be taken for the sync reply.
        Me.flushBuffer()

        'sync 
        Dim data(0) As Byte
        Dim length As UInt32 = 2
        Dim bytesReturned(length - 1) As Byte
        Dim mpsseCmd As Byte

        'first sync is for understanding of syncronisation
        data(0) = &HAI
        ' &HA is not a valid opcode. The MPSSE answers a bad command with &HFA followed by
        ' that opcode, which shows it is in command mode.
        mpsseCmd = &HAI

        sendMpsseCommand(mpsseCmd, data, length, bytesReturned)

        If (bytesReturned.Length = 2) Then
            If (bytesReturned(0) <> &HFAI Or bytesReturned(1) <> &HAI) Then
                Throw New Exception("ftdiMpsseSpi.vb Error intializing MPSSE engine.")
            End If 'match for first sync succesful (bytesReturned = [FAi,Ai]
        End If 'check that both bytes received

        'second sync is to confirm correct repetition of preceding opcode
        length = 2
        data(0) = &HABI
        ' A second bad opcode, &HAB, checks that the echo follows the command just sent and is
        ' not a leftover reply.
        mpsseCmd = &HABI

        sendMpsseCommand(mpsseCmd, data, length, bytesReturned)

        If (bytesReturned.Length = 2) Then
            If (bytesReturned(0) <> &HFAI And bytesReturned(1) <> &HABI) Then
                Throw New Exception("ftdiMpsseSpi.vb Error intializing MPSSE engine.")
            End If 'match for second sync succesful (bytesReturned = [FAi,ABi]
        End If 'check that both bytes received


        ' These idle values become the levels that every transfer returns the pins to.
        Me.setMpsseGpioLowByte(Me.FT_MPSSE_LOW_BUS_IDLE_VALUE, Me.FT_MPSSE_LOW_BUS_IDLE_DIR)

        Me.setMpsseGpioHighByte(Me.FT_MPSSE_HIGH_BUS_IDLE_VALUE, Me.FT_MPSSE_HIGH_BUS_IDLE_DIR)

        Me.setMpsseDisableLoopback()
        ' The divisor formula in SetClockFrequencyMHz assumes the 60 MHz reference, which
        ' requires divide-by-five to be off.
        Me.setMpsseDisableClockDivideByFive()
        Me.setMpsseDisableAdaptiveClocking()
        Me.setMpsseDisableThreePhaseClocking()

    End Sub

    Public Sub SetClockFrequencyMHz(ByVal clockFreqMHz As Double)

        Me.Status = FTD2XX.FTDI.FT_STATUS.FT_OK

        Dim wValue As UInt32
        Dim length As UInt32 = 0
        Dim bytesReturned(0) As Byte
        Dim mpsseCmd As Byte

        'MPSSE engine runs at 60MHz when clock divider disabled or 12 MHz with clock divider enabled.
        'Configure MPSSE engine SPI_CLK to run at user defined frequency by using the 60/12 MHz reference
        'and the 16 bit clock divider using the equation SPI_CLK = Fmpsse/(Div+1)*2. Where clock divider
        'enabled increases Div range by factor of 5.

        If (clockFreqMHz > MAX_CLOCK_FREQ_MHZ) Then
            Throw New Exception(String.Format("ftdiMpsseSpi.vb: Max clock Frequency of {0:F2} exceeded.", MAX_CLOCK_FREQ_MHZ))
        End If

        If (clockFreqMHz < MIN_CLOCK_FREQ_MHZ) Then
            Throw New Exception(String.Format("ftdiMpsseSpi.vb: Min clock Frequency of {0:F2} required.", MIN_CLOCK_FREQ_MHZ))
        End If

        ' Floor rounds the divisor down, so the clock is at or above the request. For 10 MHz,
        ' 60 / 10 / 2 - 1 = 2, giving exactly 10 MHz. For 7 MHz, 3.29 becomes 3, giving 60 / 8
        ' = 7.5 MHz.
        wValue = Convert.ToUInt32(Math.Floor(60000000 / (clockFreqMHz * 1000000) / 2 - 1))

        ' The two bytes hold divisors 0 to &HFFFF only, which covers 30 MHz down to about
        ' 0.000458 MHz; a slower request is refused.
        If (wValue > &HFFFFI) Then
            Throw New Exception(String.Format("ftdiMpsseSpi.vb: Min clock Frequency of {0:F6} required.", 60.0# / &H10000I / 2))
        End If

        Dim data16(1) As Byte

        Array.Clear(data16, 0, data16.Length)

        data16(0) = wValue And &HFFI
        data16(1) = wValue >> 8

        mpsseCmd = &H86I

        sendMpsseCommand(mpsseCmd, data16, length, bytesReturned)

        ' The requested rate is stored, not the rounded one. The transfer delays use this
        ' stored value.
        pvt_clockFrequencyMHz = clockFreqMHz

    End Sub

    ''' <summary>
    ''' bit must be 0 to 7 for CByte. The stored idle value is updated, so later transfers keep
    ''' the new level.
    ''' </summary>
    Public Sub SetPortCHighByteBitValue(ByRef value As Boolean, ByRef bit As Byte)
        If value Then
            Me.FT_MPSSE_HIGH_BUS_IDLE_VALUE = Me.FT_MPSSE_HIGH_BUS_IDLE_VALUE Or CByte(Math.Pow(2, bit))
        Else
            Me.FT_MPSSE_HIGH_BUS_IDLE_VALUE = Me.FT_MPSSE_HIGH_BUS_IDLE_VALUE And Not CByte(Math.Pow(2, bit))
        End If
        Me.setMpsseGpioHighByte(Me.FT_MPSSE_HIGH_BUS_IDLE_VALUE, Me.FT_MPSSE_HIGH_BUS_IDLE_DIR)
    End Sub

    ''' <summary>
    ''' Only the pins change, not the stored idle value. The next transfer or bit set writes the
    ''' idle levels back.
    ''' </summary>
    Public Sub SetMpsseLowByteOutputsLow()
        Me.setMpsseGpioLowByte(&H0I, Me.FT_MPSSE_LOW_BUS_IDLE_DIR)
    End Sub
    Public Sub SetMpsseHighByteOutputsLow()
        Me.setMpsseGpioHighByte(&H0I, Me.FT_MPSSE_HIGH_BUS_IDLE_DIR)
    End Sub

    Public Sub SetPortDLowByteBitValue(ByRef value As Boolean, ByRef bit As Byte)
        If value Then
            Me.FT_MPSSE_LOW_BUS_IDLE_VALUE = Me.FT_MPSSE_LOW_BUS_IDLE_VALUE Or CByte(Math.Pow(2, bit))
        Else
            Me.FT_MPSSE_LOW_BUS_IDLE_VALUE = Me.FT_MPSSE_LOW_BUS_IDLE_VALUE And Not CByte(Math.Pow(2, bit))
        End If
        Me.setMpsseGpioLowByte(Me.FT_MPSSE_LOW_BUS_IDLE_VALUE, Me.FT_MPSSE_LOW_BUS_IDLE_DIR)
    End Sub

    ''' <summary>
    ''' Sends lengthToSend bytes from byteArray with one opcode, so lengthToSend must be 1 to
    ''' 65536 and byteArray at least that long. The default &amp;H11 clocks bytes out MSB first
    ''' on the falling edge. Nothing is read back.
    ''' </summary>
    Public Sub WriteSpiBytes(ByRef byteArray() As Byte, ByRef lengthToSend As UInt32, ByRef chipSelectPin As ChipSelect, Optional ByVal writeEndChipSelect As Boolean = True, Optional ByVal mpsseDataCmd As Byte = &H11I)

        Dim chipSelectPinNumber As Byte
        Dim fpgaEnableDeassertValue As Byte
        Dim fpgaEnableAssertValue As Byte

        chipSelectPinNumber = chipSelectPin
        ' Clears only the selected bit, driving that chip select low while the other pins keep
        ' their idle levels.
        fpgaEnableDeassertValue = Me.FT_MPSSE_LOW_BUS_IDLE_VALUE And Not chipSelectPinNumber
        fpgaEnableAssertValue = Me.FT_MPSSE_LOW_BUS_IDLE_VALUE

        'calculate number of bytes needed for chip select pulses and data enable pulses and response time of FPGA

        Dim buffLen As UInt32
        If writeEndChipSelect Then
            ' The leading twelve covers the nine chip-select bytes plus the three-byte header.
            ' For 4 data bytes with the end sequence: 12 + 4 + 36 + 3 + 1 = 56 bytes.
            buffLen = CHIP_SELECT_HIGH_REPEAT_COUNT + lengthToSend + CHIP_SELECT_HIGH_REPEAT_COUNT * WRITE_GPIO_HEADER_LENGTH + WRITE_BYTE_HEADER_LENGTH + FLUSH_LENGTH
        Else
            ' Without the end sequence the chip select is left low after the data. For 4
            ' bytes: 12 + 4 + 1 = 17.
            buffLen = CHIP_SELECT_HIGH_REPEAT_COUNT + lengthToSend + FLUSH_LENGTH
        End If


        Dim sendBuffer(buffLen - 1) As Byte

        Dim i As Int32 = 0
        Dim j As UInt32
        For j = 1 To CHIP_SELECT_LOW_REPEAT_COUNT
            sendBuffer(i) = &H80I
            i = i + 1
            sendBuffer(i) = fpgaEnableDeassertValue
            i = i + 1
            sendBuffer(i) = Me.FT_MPSSE_LOW_BUS_IDLE_DIR
            i = i + 1
        Next

        'Command To write on lowbyte port
        sendBuffer(i) = mpsseDataCmd ' write byte(s) MPSSE opcode
        i = i + 1

        'Length LSB
        sendBuffer(i) = (lengthToSend - 1) And &HFF
        i = i + 1

        'Length MSB
        sendBuffer(i) = (lengthToSend - 1) >> 8
        i = i + 1

        'Copy bytes to send buffer
        Array.Copy(byteArray, 0, sendBuffer, i, lengthToSend)
        i = i + lengthToSend

        If writeEndChipSelect Then
            'At the end of transfer, we send a buffer of transfer of 00 bytes with data enable pulse for specific count of read cycle (12 bytes).
            For j = 1 To CHIP_SELECT_HIGH_REPEAT_COUNT
                ' Twelve more packets hold the chip select low after the last data bit before
                ' it is released.
                sendBuffer(i) = &H80I
                i = i + 1
                sendBuffer(i) = fpgaEnableDeassertValue
                i = i + 1
                sendBuffer(i) = Me.FT_MPSSE_LOW_BUS_IDLE_DIR
                i = i + 1
            Next

            ' Writing the unmasked idle value returns the selected pin to its idle level.
            sendBuffer(i) = &H80I '--Command for setting low bytes data bits
            i = i + 1
            sendBuffer(i) = fpgaEnableAssertValue '--Data byte for deassert/asserting  ..first bit is SPI-CS, and can be changed to 1 or 0 depending on user input
            i = i + 1
            sendBuffer(i) = Me.FT_MPSSE_LOW_BUS_IDLE_DIR
            i = i + 1

        End If

        sendBuffer(i) = &H87I

        Dim numberOfBytesAvailableToRead As UInt32
        Dim dtimeNowToStartAfterTransmis As Double
        Dim dSecondsNeedToSendCommand As Double

        numberOfBytesAvailableToRead = 0
        GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)

        ' Stray bytes are flushed before sending. The transfer is refused if any survive the
        ' flush.
        If numberOfBytesAvailableToRead > 0 Then
            Me.flushBuffer()

            numberOfBytesAvailableToRead = 0
            GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)

            If (numberOfBytesAvailableToRead > 0) Then
                Throw New Exception("ftdiMpsseSpi.m Bytes left in Rx buffer after buffer flush.")
            End If
        End If

        'Message Sent
        Call WriteBytes(sendBuffer, sendBuffer.Length)


        ' Sleep based on message length and time to transmit to give MPSSE time to transmis and, 
        ' within spec of 40% utilization with transmission time added on of the FPGA to write register values within module hardware - minimum
        ' one change from home state, usually 3 changes.
        dSecondsNeedToSendCommand = ((1.0 / (pvt_clockFrequencyMHz * 1000000)) * 1.5)   ' * 1000000 - to mHz, 1.5 - empirical factor: probably for clock stopping bits and rounding up (?)
        ' At 100 kHz with 16 bytes: 128 bits * 15 µs = 1.92 ms, plus 0.00001 s, gives 1.93 ms,
        ' so the thread sleeps 2 ms. At 1 MHz with 4 bytes the result is 0.058 ms, which falls
        ' below 0.1.
        dtimeNowToStartAfterTransmis = ((lengthToSend * 8 * dSecondsNeedToSendCommand) + MIN_CLOCK_FREQ_MHZ) * 1000    ' *8 - transfer in bits, (...) - send message, *1000 - in milliseconds

        If dtimeNowToStartAfterTransmis > 0.1 Then
            System.Threading.Thread.Sleep(Math.Ceiling(dtimeNowToStartAfterTransmis))
        Else
            ' Sleep(0) only yields the thread and adds no wait.
            System.Threading.Thread.Sleep(0)
        End If

        numberOfBytesAvailableToRead = 0
        GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)
        ' The write opcode returns no data. Anything received is flushed, and the call fails
        ' if it cannot be cleared.
        If numberOfBytesAvailableToRead > 0 Then
            Me.flushBuffer()
        End If

        numberOfBytesAvailableToRead = 0
        GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)
        If numberOfBytesAvailableToRead > 0 Then
            Throw New Exception("ftdiMpsseSpi.m Bytes left in Rx buffer after buffer flush.")
        End If

    End Sub

    ''' <summary>
    ''' Each bitArray element is sent by its own bit opcode with a count byte of zero, meaning
    ''' one bit. With the default &amp;H13, which is MSB first, only the top bit of each element
    ''' is clocked out. No delay follows the write.
    ''' </summary>
    Public Sub WriteSpiBits(ByRef bitArray() As Byte, ByRef lengthToSend As UInt32, ByRef chipSelectPin As ChipSelect, Optional ByVal writeEndChipSelect As Boolean = True, Optional ByVal mpsseDataCmd As Byte = &H13I)

        Dim chipSelectPinNumber As Byte
        Dim fpgaEnableDeassertValue As Byte
        Dim fpgaEnableAssertValue As Byte

        chipSelectPinNumber = chipSelectPin
        fpgaEnableDeassertValue = Me.FT_MPSSE_LOW_BUS_IDLE_VALUE And Not chipSelectPinNumber
        fpgaEnableAssertValue = Me.FT_MPSSE_LOW_BUS_IDLE_VALUE

        'calculate number of bytes needed for chip select pulses and data enable pulses and response time of FPGA

        Const CS_LOW_REQUIREMENTS_OF_FT4232H_MSG_LENGTH As UInt32 = 9
        Dim buffLen As UInt32
        If writeEndChipSelect Then
            ' Nine chip-select bytes, three per bit, 36 end packet bytes, 3 release bytes and
            ' &H87. For 8 bits: 9 + 24 + 36 + 3 + 1 = 73.
            buffLen = CS_LOW_REQUIREMENTS_OF_FT4232H_MSG_LENGTH + WRITE_BITS_MESSAGE_LENGTH * lengthToSend + 3 * CHIP_SELECT_HIGH_REPEAT_COUNT + WRITE_GPIO_HEADER_LENGTH + FLUSH_LENGTH
        Else
            ' The final 1 is the &H87 byte.
            buffLen = CS_LOW_REQUIREMENTS_OF_FT4232H_MSG_LENGTH + WRITE_BITS_MESSAGE_LENGTH * lengthToSend + 1
        End If

        Dim sendBuffer(buffLen - 1) As Byte

        Dim i As Int32 = 0
        Dim j As UInt32

        For j = 1 To CHIP_SELECT_LOW_REPEAT_COUNT
            sendBuffer(i) = &H80
            i = i + 1
            sendBuffer(i) = fpgaEnableDeassertValue
            i = i + 1
            sendBuffer(i) = Me.FT_MPSSE_LOW_BUS_IDLE_DIR
            i = i + 1
        Next

        'Command To write on lowbyte port
        For k As Integer = 0 To (lengthToSend - 1)
            sendBuffer(i) = mpsseDataCmd 'write bits MPSSE opcode
            i = i + 1
            sendBuffer(i) = &H0I 'Set to walk data pulse all 8 bits.
            i = i + 1
            sendBuffer(i) = bitArray(k) 'Set to walk data pulse all 8 bits.
            i = i + 1
        Next

        If writeEndChipSelect Then
            'At the end of transfer, we send a buffer of transfer of 00 bytes with data enable pulse for specific count of read cycle (12 bytes).
            For j = 1 To CHIP_SELECT_HIGH_REPEAT_COUNT
                sendBuffer(i) = &H80I
                i = i + 1
                sendBuffer(i) = fpgaEnableDeassertValue
                i = i + 1
                sendBuffer(i) = Me.FT_MPSSE_LOW_BUS_IDLE_DIR
                i = i + 1
            Next

            sendBuffer(i) = &H80I '--Command for setting low bytes data bits
            i = i + 1
            sendBuffer(i) = fpgaEnableAssertValue '--Data byte for deassert/asserting  ..first bit is SPI-CS, and can be changed to 1 or 0 depending on user input
            i = i + 1
            sendBuffer(i) = Me.FT_MPSSE_LOW_BUS_IDLE_DIR
            i = i + 1
        End If

        sendBuffer(i) = &H87I

        Dim numberOfBytesAvailableToRead As UInt32

        numberOfBytesAvailableToRead = 0
        GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)

        If numberOfBytesAvailableToRead > 0 Then
            Me.flushBuffer()
            numberOfBytesAvailableToRead = 0
            GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)

            If numberOfBytesAvailableToRead > 0 Then
                Throw New Exception("ftdiMpsseSpi.m Bytes left in Rx buffer after buffer flush.")
            End If
        End If

        'Message Sent
        Call WriteBytes(sendBuffer, sendBuffer.Length)

        System.Threading.Thread.Sleep(0)

        numberOfBytesAvailableToRead = 0
        GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)
        If numberOfBytesAvailableToRead > 0 Then
            Me.flushBuffer()
        End If

        numberOfBytesAvailableToRead = 0
        GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)
        If numberOfBytesAvailableToRead > 0 Then
            Throw New Exception("ftdiMpsseSpi.m Bytes left in Rx buffer after buffer flush.")
        End If

    End Sub

    ''' <summary>
    ''' Writes the whole idle value, so every chip select, not only the named one, returns to
    ''' its idle level.
    ''' </summary>
    Public Sub writeChipSelectInactive(ByRef chipSelectPin As ChipSelect)

        Dim chipSelectPinNumber As Byte
        Dim fpgaEnableAssertValue As Byte

        chipSelectPinNumber = chipSelectPin
        fpgaEnableAssertValue = Me.FT_MPSSE_LOW_BUS_IDLE_VALUE

        'calculate number of bytes needed for chip select pulses and data enable pulses and response time of FPGA

        Const PACKET_LENGTH As UInt32 = 1 + WRITE_GPIO_HEADER_LENGTH
        Dim buffLen As UInt32

        ' One &H80 packet plus the &H87 byte, four bytes in all.
        buffLen = PACKET_LENGTH

        Dim sendBuffer(buffLen - 1) As Byte

        Dim i As Int32 = 0

        sendBuffer(i) = &H80
        i = i + 1
        sendBuffer(i) = fpgaEnableAssertValue
        i = i + 1
        sendBuffer(i) = Me.FT_MPSSE_LOW_BUS_IDLE_DIR
        i = i + 1

        sendBuffer(i) = &H87I

        Dim numberOfBytesAvailableToRead As UInt32

        numberOfBytesAvailableToRead = 0
        GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)

        If numberOfBytesAvailableToRead > 0 Then
            Me.flushBuffer()
            numberOfBytesAvailableToRead = 0
            GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)

            If numberOfBytesAvailableToRead > 0 Then
                Throw New Exception("ftdiMpsseSpi.m Bytes left in Rx buffer after buffer flush.")
            End If
        End If

        'Write bytes.
        Call WriteBytes(sendBuffer, sendBuffer.Length)

        System.Threading.Thread.Sleep(0)

        numberOfBytesAvailableToRead = 0
        GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)

        If numberOfBytesAvailableToRead > 0 Then
            Me.flushBuffer()
        End If

        numberOfBytesAvailableToRead = 0
        GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)

        If numberOfBytesAvailableToRead > 0 Then
            Throw New Exception("ftdiMpsseSpi.m Bytes left in Rx buffer after buffer flush.")
        End If

    End Sub

    ''' <summary>
    ''' Uses opcode &amp;H31, which clocks bytes out on the falling edge and in on the rising
    ''' edge, MSB first. It returns one byte per byte sent. The chip select timing and the
    ''' length rules match WriteSpiBytes with the end sequence.
    ''' </summary>
    Public Function WriteSpiBytesWithReadback(ByRef byteArray() As Byte, ByRef lengthToSend As UInt32, ByRef chipSelectPin As ChipSelect) As Byte()

        Dim chipSelectPinNumber As Byte
        Dim fpgaEnableDeassertValue As Byte
        Dim fpgaEnableAssertValue As Byte

        chipSelectPinNumber = chipSelectPin
        fpgaEnableDeassertValue = Me.FT_MPSSE_LOW_BUS_IDLE_VALUE And Not chipSelectPinNumber
        fpgaEnableAssertValue = Me.FT_MPSSE_LOW_BUS_IDLE_VALUE

        'pg 78:
        '001h, xxh, yyh, data[0], ..., data[xxyyh]; where xxh is the low byte of (length -1) and yyh is the 
        'high byte of (length -1), and the "data" bytes are clocked out MSB first.

        'calculate number of bytes needed for chip select pulses and data enable pulses and response time of FPGA

        Dim buffLen As UInt32
        ' Same size as WriteSpiBytes with the end sequence. For 4 bytes: 56.
        buffLen = CHIP_SELECT_HIGH_REPEAT_COUNT + lengthToSend + CHIP_SELECT_HIGH_REPEAT_COUNT * WRITE_GPIO_HEADER_LENGTH + WRITE_BYTE_HEADER_LENGTH + FLUSH_LENGTH

        Dim sendBuffer(buffLen - 1) As Byte
        Dim sendtmpBuffer(lengthToSend - 1) As Byte

        Dim i As Int32 = 0
        Dim j As UInt32
        For j = 1 To CHIP_SELECT_LOW_REPEAT_COUNT
            sendBuffer(i) = &H80
            i = i + 1
            sendBuffer(i) = fpgaEnableDeassertValue
            i = i + 1
            sendBuffer(i) = Me.FT_MPSSE_LOW_BUS_IDLE_DIR
            i = i + 1
        Next

        'Command To write on lowbyte port
        sendBuffer(i) = &H31I ' Read & write bytes MPSSE opcode
        i = i + 1
        sendBuffer(i) = (lengthToSend - 1) And &HFFI '--Low byte length
        i = i + 1
        sendBuffer(i) = (lengthToSend - 1) >> 8 '--High byteLength
        i = i + 1

        'Copy bytes to send buffer
        Array.Copy(byteArray, 0, sendBuffer, i, lengthToSend)
        i = i + lengthToSend

        'At the end of transfer, we send a buffer of transfer of 00 bytes with data enable pulse for specific count of read cycle (12 bytes).
        For j = 1 To CHIP_SELECT_HIGH_REPEAT_COUNT
            sendBuffer(i) = &H80
            i = i + 1
            sendBuffer(i) = fpgaEnableDeassertValue
            i = i + 1
            sendBuffer(i) = Me.FT_MPSSE_LOW_BUS_IDLE_DIR
            i = i + 1
        Next

        sendBuffer(i) = &H80 '--Command for setting low bytes data bits
        i = i + 1
        sendBuffer(i) = fpgaEnableAssertValue '--Data byte for deassert/asserting  ..first bit is SPI-CS, and can be changed to 1 or 0 depending on user input
        i = i + 1
        sendBuffer(i) = Me.FT_MPSSE_LOW_BUS_IDLE_DIR
        i = i + 1

        sendBuffer(i) = &H87I

        Dim numberOfBytesAvailableToRead As UInt32

        numberOfBytesAvailableToRead = 0
        GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)

        ' The receive buffer must be empty before the write, or readData would return stale
        ' bytes in place of this transfer's reply.
        If numberOfBytesAvailableToRead > 0 Then
            Me.flushBuffer()
        End If

        GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)
        If numberOfBytesAvailableToRead > 0 Then
            Throw New Exception("ftdiMpsseSpi.vb Bytes left in Rx buffer after buffer flush.")
        End If

        ' Sleep based on message length and time to transmit to give MPSSE time to transmis and, 
        ' within spec of 40% utilization with transmission time added on of the FPGA to write register values within module hardware - minimum
        ' one change from home state, usually 3 changes.

        System.Threading.Thread.Sleep(0)

        Me.WriteBytes(sendBuffer, sendBuffer.Length)

        Dim dtimeNowToStartAfterTransmis As Double = ((1 / (pvt_clockFrequencyMHz * 1000000)) * 1.5)
        ' Same delay as WriteSpiBytes plus 2 ms, always rounded up. At 1 MHz with 4 bytes:
        ' 0.058 + 2 = 2.058, so the thread sleeps 3 ms.
        System.Threading.Thread.Sleep(Math.Ceiling((lengthToSend * 8 * dtimeNowToStartAfterTransmis + MIN_CLOCK_FREQ_MHZ) * 1000 + 2))

        Dim tmpBuffer() As Byte
        ' &H31 clocks one byte in for each byte out, so exactly lengthToSend bytes are
        ' expected.
        tmpBuffer = Me.readData(lengthToSend)

        ' Leftover bytes are flushed so the next transfer's empty-buffer check passes.
        GetNumberRxBytesAvailable(numberOfBytesAvailableToRead)
        If numberOfBytesAvailableToRead > 0 Then
            Me.flushBuffer()
        End If

        Return tmpBuffer
    End Function

End Class
