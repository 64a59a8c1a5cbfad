''' <summary>
''' The rules and error paths under the jobs: F0443's word packing, the port C masks, the board
''' configurations, and the FtdiMpsseSpi transfers that no window job reaches.
''' </summary>
Public Class BoardRules

    ''' <summary>
    ''' A null serial turns FT_SPECIFY_SERIAL_NUMBER off, so Open takes the first enumerated device
    ''' matching the description; otherwise OpenBySerialNumber gets the serial as given, channel
    ''' letter included.
    ''' </summary>
    Private Shared Function Configuration(serial As String, channel As IDTftdi.FT_ZALNORIA_DESCRIPTION) As IDTftdi.FTDI_BOARD_CONFIGURATION
        Return New IDTftdi.FTDI_BOARD_CONFIGURATION With {
            .FT_MODEL = FTD2XX.FTDI.FT_DEVICE.FT_DEVICE_2232H,
            .FT_DESCRIPTION = channel,
            .FT_SPECIFY_SERIAL_NUMBER = serial IsNot Nothing,
            .FT_DESIRED_SERIAL = serial
        }
    End Function

    Private Shared Function OpenChip(serial As String) As F0443.F0443
        Dim chip As New F0443.F0443(Configuration(serial & "A", IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_A),
                              Configuration(serial & "B", IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_B))
        chip.Open(True)
        Return chip
    End Function

    <Fact>
    Public Sub SerialWordMasksAddressPathAndFields()
        Dim serial = PlugBoards(1)(0)
        Dim chip = OpenChip(serial)
        chip.writeSerialByteSpi(5, 3, 33, 3, 3)
        ' LastSpiWord takes the first two data bytes of the newest spi out line, which is the word
        ' this write sent.
        Assert.Equal("6C 87", LastSpiWord(serial & "A"))
        chip.writeSerialByteSpi(3, 0, 31, 0, 0)
        Assert.Equal("CC FC", LastSpiWord(serial & "A"))
        ' 08 sets only bit 3, so CS0 idles high and bit 2 stays low to select SPI; dir FF keeps
        ' every low pin an output.
        Assert.Equal("low pins=08 dir=FF", Shown(serial & "A").Last(Function(l) l.StartsWith("low")))
        chip.Close()
    End Sub

    <Fact>
    Public Sub Dsa3KeepsTheOtherPortCPins()
        Dim serial = PlugBoards(1)(0)
        Dim chip = OpenChip(serial)
        ' DSA3_B 3 sets bits 6-7 (C0) and STBY_B sets bit 1 (02). DSA3_A 6 is binary 110, so only
        ' 10 lands in bits 4-5 (20), which gives E2.
        chip.SetGpioDsa3B(3)
        chip.SetGpioStdbyB(True)
        chip.SetGpioDsa3A(6)
        Assert.Equal("E2", LastHighPins(serial & "A"))
        ' 4 is binary 100, so bits 6-7 become 00; clearing C0 from E2 leaves 22, and STBY_B and
        ' DSA3_A keep their values.
        chip.SetGpioDsa3B(4)
        Assert.Equal("22", LastHighPins(serial & "A"))
        chip.Close()
    End Sub

    <Fact>
    Public Sub ConfigurationsFindTheBoardsOrFail()
        Dim serials = PlugBoards(2)
        Dim chip As New F0443.F0443()
        Dim count As UInt32
        chip.GetNumberOfConnectedDevices(count)
        ' Two boards give four devices, because enumeration lists serial plus A and serial plus B
        ' for each line of the boards file.
        Assert.Equal(4UI, count)
        ' Only one letter per board matches the configured description, and stripping the trailing
        ' letter leaves the board serials in file order.
        Assert.Equal(serials, chip.GetSerialNumberArrayConfiguredDeviceType())
        chip.Open(True)
        Assert.Equal("opened", Shown(serials(0) & "A").First())
        Assert.Equal("opened", Shown(serials(0) & "B").First())
        chip.Close()
        Assert.False(chip.isOpen)

        Dim missing = OpenChipFails(New F0443.F0443(Configuration("NOBOARDA", IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_A),
                                              Configuration("NOBOARDB", IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_B)))
        ' OpenBySerialNumber returns FT_DEVICE_NOT_FOUND for unplugged serials, and CheckStatus
        ' puts that status name in the message.
        Assert.Contains("FT_DEVICE_NOT_FOUND", missing)

        ' An empty boards file keeps the driver loadable but lists no devices, so Open reaches the
        ' no-device exception instead.
        SetBoards()
        Assert.Empty(New F0443.F0443().GetSerialNumberArrayConfiguredDeviceType())
        Assert.Contains("No Dual RS232-HS A device", OpenChipFails(New F0443.F0443()))
    End Sub

    Private Shared Function OpenChipFails(chip As F0443.F0443) As String
        Dim failure = Assert.ThrowsAny(Of Exception)(Sub() chip.Open(True))
        Assert.False(chip.isOpen)
        Return failure.Message
    End Function

    <Fact>
    Public Sub MissingDriverLeavesNoInterface()
        Environment.SetEnvironmentVariable(FTD2XX.FTDI.BOARDS_VARIABLE, Nothing)
        Dim operatorSaw As String = Nothing
        Dim answer As New Timer With {.Interval = 50}
        ' The box is modal, so the constructor blocks in the box's loop; timer ticks still run
        ' there, record the box and click its first button, which lets the constructor return.
        AddHandler answer.Tick, Sub()
                                    Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                    If box IsNot Nothing Then
                                        operatorSaw = box.GetType().Name
                                        box.Controls.OfType(Of Button)().First().PerformClick()
                                    End If
                                End Sub
        answer.Start()
        Dim chip As New F0443.F0443()
        answer.Dispose()
        Assert.Equal("MessageBoxForm", operatorSaw)
        Assert.False(chip.HasValidDriverHandle)
        Dim count As UInt32 = 7
        chip.GetNumberOfConnectedDevices(count)
        Assert.Equal(0UI, count)
        Assert.Empty(chip.GetSerialNumberArrayConfiguredDeviceType())
        Assert.StartsWith("Failed to load FTD2XX.DLL", OpenChipFails(chip))

        ' Once the driver is there, Open configures the board with chip select idle high.
        Dim serial = PlugBoards(1)(0)
        chip.Open(True)
        Assert.Equal("low pins=08 dir=FF", Shown(serial & "A").Last(Function(l) l.StartsWith("low pins=")))
        chip.Close()
    End Sub

    ''' <summary>
    ''' The driver drops writes until SetBitMode selects mode 2, so MPSSE mode has to be set before
    ''' the 1 MHz clock command is written.
    ''' </summary>
    Private Shared Function OpenSpi(serial As String) As FtdiMpsseSpi
        Dim spi As New FtdiMpsseSpi(Configuration(serial & "A", IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_A))
        spi.Open()
        spi.SetMpsseSpiMode()
        spi.flushBuffer()
        spi.SetClockFrequencyMHz(1)
        Return spi
    End Function

    <Fact>
    Public Sub OtherTransfersReachTheBoard()
        Dim serial = PlugBoards(1)(0)
        Dim device = serial & "A"
        Dim spi = OpenSpi(serial)
        Dim since = Mark()
        ' Each byte goes out as a 1-bit write. The filter removes the E8 chip select lines, where
        ' E8 differs from idle F8 only in bit 4, the Cs1 pin.
        spi.WriteSpiBits({&H80, &H0}, 2, FtdiMpsseSpi.ChipSelect.Cs1)
        Assert.Equal({"spi bits out 1 of 80 (low pins=E8)", "spi bits out 1 of 00 (low pins=E8)", "low pins=F8 dir=F8"},
                     Shown(device, since).Where(Function(l) Not l.StartsWith("low pins=E8")))

        since = Mark()
        ' With idle FC, Cs0 active is F4 (bit 3 cleared) and bit 2 stays high. Each byte of an
        ' 0x31 transfer reads back bit 2, so all three bytes read FF.
        spi.FT_MPSSE_LOW_BUS_IDLE_VALUE = &HFC
        Dim readBack = spi.WriteSpiBytesWithReadback({1, 2, 3}, 3, FtdiMpsseSpi.ChipSelect.Cs0)
        Assert.Equal(New Byte() {&HFF, &HFF, &HFF}, readBack)
        Assert.Contains("spi out 01 02 03 (low pins=F4)", Shown(device, since))
        Dim left As UInt32 = 1
        spi.GetNumberRxBytesAvailable(left)
        Assert.Equal(0UI, left)

        ' Cs2 active is DC, which is FC with bit 5 cleared; with False no release follows until
        ' writeChipSelectInactive restores FC.
        spi.WriteSpiBytes({&HA5}, 1, FtdiMpsseSpi.ChipSelect.Cs2, False)
        Assert.Equal("spi out A5 (low pins=DC)", Shown(device).Last())
        spi.writeChipSelectInactive(FtdiMpsseSpi.ChipSelect.Cs2)
        Assert.Equal("low pins=FC dir=F8", Shown(device).Last())
        spi.SetMpsseLowByteOutputsLow()
        Assert.Equal("low pins=00 dir=F8", Shown(device).Last())
        spi.SetMpsseHighByteOutputsLow()
        Assert.Equal("high pins=00 dir=00", Shown(device).Last())
        spi.Close()
    End Sub

    <Fact>
    Public Sub ClockFrequencyLimits()
        Dim serial = PlugBoards(1)(0)
        Dim spi = OpenSpi(serial)
        ' Hz is 60000000 \ ((divisor + 1) * 2). Divisor 0 gives 30 MHz, and 0.000458 MHz takes
        ' divisor 65501, since 60000000 \ 131004 = 458.
        spi.SetClockFrequencyMHz(FtdiMpsseSpi.MAX_CLOCK_FREQ_MHZ)
        Assert.Equal("clock divisor=0 (30000000 Hz)", Shown(serial & "A").Last())
        spi.SetClockFrequencyMHz(0.000458)
        Assert.Equal("clock divisor=65501 (458 Hz)", Shown(serial & "A").Last())
        Assert.StartsWith("ftdiMpsseSpi.vb: Max clock Frequency", Assert.ThrowsAny(Of Exception)(Sub() spi.SetClockFrequencyMHz(30.5)).Message)
        Assert.StartsWith("ftdiMpsseSpi.vb: Min clock Frequency", Assert.ThrowsAny(Of Exception)(Sub() spi.SetClockFrequencyMHz(0.000001)).Message)
        ' Neither rejected frequency reached the board, so the last report is still the 458 Hz
        ' divisor.
        Assert.Equal("clock divisor=65501 (458 Hz)", Shown(serial & "A").Last())
        spi.Close()
    End Sub

End Class
