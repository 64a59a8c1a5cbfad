''' <summary>
''' Drives a board through two FTDI MPSSE interfaces: one sends SPI frames and sets GPIO pins, and
''' the other holds a second port with every pin at its default level. Construction fills the
''' Registers and BitFields tables, works out the idle pin bytes and tries to create both
''' interfaces; a driver failure is reported to the user instead of thrown. Callers then use Open,
''' which reopens both interfaces and, unless told otherwise, runs ConfigurePort, before any GPIO
''' setter or SPI write. ConfigurePort stores the idle bytes on the main interface. SetGpioDsa3A,
''' SetGpioDsa3B and WriteSpiBytes read them back, so pin changes carry over between calls.
''' </summary>
Public Class F0443

#Region "Class members"
    ''' <summary>
    ''' Starts True and is cleared only when creating an interface throws in InstantiateIoInterface.
    ''' </summary>
    Public HasValidDriverHandle As Boolean = True
    ''' <summary>
    ''' Passed to SetClockFrequencyMHz for both interfaces in ConfigurePort.
    ''' </summary>
    Private ReadOnly _CLOCK_FREQ_MHZ As Double = 0.1

#End Region

    Public Enum F0443CommType
        Spi = 0
        I3C = 1
    End Enum

    Public Enum F0443SpiI3CSelect
        Spi = 0
        I3C = 1
    End Enum

#Region "Properties"

    Public ReadOnly Property CLOCK_FREQ_MHZ As Double
        Get
            Return _CLOCK_FREQ_MHZ
        End Get
    End Property

    Public Property isOpen As Boolean = False

#End Region

#Region "Direct IO Members"
    ''' <summary>
    ''' Bit positions within the port C (high bus) byte of the main interface. Each DSA3 path takes
    ''' two adjacent bits, which SetGpioDsa3A and SetGpioDsa3B write as a pair.
    ''' </summary>
    Private Const GPIO_STBY_A_BIT_NUMBER As Byte = 0
    Private Const GPIO_STBY_B_BIT_NUMBER As Byte = 1
    Private Const GPIO_DSA1_A_BIT_NUMBER As Byte = 2
    Private Const GPIO_DSA1_B_BIT_NUMBER As Byte = 3
    Private Const GPIO_DSA3_A_0_BIT_NUMBER As Byte = 4
    Private Const GPIO_DSA3_A_1_BIT_NUMBER As Byte = 5
    Private Const GPIO_DSA3_B_0_BIT_NUMBER As Byte = 6
    Private Const GPIO_DSA3_B_1_BIT_NUMBER As Byte = 7

    ''' <summary>
    ''' Bit positions within the port D (low bus) byte. WriteSpiBytes drives the chip select through
    ''' this byte while a transfer runs.
    ''' </summary>
    Private Const SPI_CS0_BIT_NUMBER As Byte = 3
    Private Const SPI_MOSI_BIT_NUMBER As Byte = 1
    Private Const SPI_SCLK_BIT_NUMBER As Byte = 0

    ''' <summary>
    ''' Declared UInt32 because it is passed straight to SetPortDLowByteBitValue. In the shifts
    ''' below it serves only as a shift count.
    ''' </summary>
    Private Const GPIO_SPI_I3C_SEL_BIT_NUMBER As UInt32 = 2

    Private Const GPIO_STBY_A_DEFAULT As Byte = 0
    Private Const GPIO_STBY_B_DEFAULT As Byte = 0
    Private Const GPIO_DSA1_A_DEFAULT As Byte = 0
    Private Const GPIO_DSA1_B_DEFAULT As Byte = 0
    Private Const GPIO_DSA3_A_0_DEFAULT As Byte = 0
    Private Const GPIO_DSA3_A_1_DEFAULT As Byte = 0
    Private Const GPIO_DSA3_B_0_DEFAULT As Byte = 0
    Private Const GPIO_DSA3_B_1_DEFAULT As Byte = 0

    Private Const SPI_CS0_DEFAULT As Byte = 1
    Private Const SPI_MOSI_DEFAULT As Byte = 0
    Private Const SPI_SCLK_DEFAULT As Byte = 0

    Private Const GPIO_SPI_I3C_SEL_DEFAULT As Byte = 0

    Private Const KGAIN_DEFAULT As Byte = 1
    Private Const LINEARITY_DEFAULT As Byte = 3

    ''' <summary>
    ''' Filled by calculateGpioDefaultIdleValues. They are not constants because they are put
    ''' together from the per-pin defaults.
    ''' </summary>
    Private PORT_C_IDLE_VALUE As Byte
    Private PORT_D_IDLE_VALUE As Byte

    ''' <summary>
    ''' All eight direction bits are set for both ports of the main interface.
    ''' </summary>
    Private Const PORT_C_DIRECTION As Byte = 255
    Private Const PORT_D_DIRECTION As Byte = 255

    ''' <summary>
    ''' The level-shifter interface uses 255 for all four idle values and directions, so every pin
    ''' on both of its buses gets the same setting.
    ''' </summary>
    Private Const DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_VALUE As Byte = 255
    Private Const DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_DIR As Byte = 255

    Private Const DEFAULT_FT_MPSSE_LEV_SHIFT_LOW_BUS_IDLE_VALUE As Byte = 255
    Private Const DEFAULT_FT_MPSSE_LEV_SHIFT_LOW_BUS_IDLE_DIR As Byte = 255

#End Region

#Region "Registers"
    ''' <summary>
    ''' Registers holds the two entries made by CreateRegisters. BitFields is keyed by the DSA and
    ''' control name strings below, and GetDataBindingSource reads it.
    ''' </summary>
    Public Registers As Dictionary(Of String, Byte)
    Public BitFields As Dictionary(Of String, BitField)
    Public ChipAddress As Byte

#End Region

#Region "DSA"
    ''' <summary>
    ''' These strings are the BitFields keys. Changing one changes the key that callers of
    ''' GetDataBindingSource must pass.
    ''' </summary>
    Public ReadOnly Property DSA0A As String = "DSA0_A"
    Public ReadOnly Property DSA0B As String = "DSA0_B"
    Public ReadOnly Property DSA1A As String = "DSA1_A"
    Public ReadOnly Property DSA1B As String = "DSA1_B"
    Public ReadOnly Property DSA2A As String = "DSA2_A"
    Public ReadOnly Property DSA2B As String = "DSA2_B"
    Public ReadOnly Property DSA3A As String = "DSA3_A"
    Public ReadOnly Property DSA3B As String = "DSA3_B"

    Public ReadOnly Property AMP1BYPASSA As String = "AMP1BYPASS_A"
    Public ReadOnly Property AMP1BYPASSB As String = "AMP1BYPASS_B"
    Public ReadOnly Property STANDBYA As String = "STANDBY_A"
    Public ReadOnly Property STANDBYB As String = "STANDBY_B"
#End Region

#Region "Register Bit Information"

    '************************ STBY Register ********************************
    Public Const PATH_A_BYTE As Byte = 0
    ''' <summary>
    ''' 0 and 1 both fit the one-bit pathSelect that writeSerialByteSpi masks with 1 and places at
    ''' bit 5 of the first byte.
    ''' </summary>
    Public Const PATH_B_BYTE As Byte = 1

#End Region

#Region "User Interface Properties."
    ''' <summary>
    ''' The four entries match the two-bit mask (And 3) that writeSerialByteSpi applies to
    ''' chipAddress.
    ''' </summary>
    Public Property validSpiAddresses As String() = {"0", "1", "2", "3"}
    Public Property SelectedSpiAddress As Integer = 0
    Public Property SelectedCommType As F0443CommType = F0443CommType.Spi
#End Region

#Region "Sub classes"
    ''' <summary>
    ''' Either may be Nothing if creation failed in the constructor. Open creates any missing one
    ''' from the stored configuration, and Close and the device-query methods check for Nothing.
    ''' </summary>
    Private IoInterface As FtdiMpsseSpi
    Private IoInterfaceLevShift As FtdiMpsseSpi
    ''' <summary>
    ''' Kept so that Open can build fresh interfaces later without the caller passing the
    ''' configurations again.
    ''' </summary>
    Protected Friend IoConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION
    Protected Friend IoLevelShifterConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION


#End Region

    ''' <summary>
    ''' The configurations are stored before anything can throw, so they are available to Open
    ''' whatever happens here.
    ''' </summary>
    Private Sub InstantiateIoInterface(ByRef IoConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION,
                                       ByRef IoLevelShifterConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION)
        Me.IoConfiguration = IoConfiguration
        Me.IoLevelShifterConfiguration = IoLevelShifterConfiguration

        ' The idle values are worked out first, so that ConfigurePort has them even when the
        ' interfaces are only created later by Open.
        Me.calculateGpioDefaultIdleValues()

        ' Constructor failures are not rethrown. The message prefix picks the hint shown, and
        ' HasValidDriverHandle is cleared, which also skips handing the idle values to the
        ' interfaces. If the first constructor throws, neither interface is set, and Open later
        ' creates them from the stored configurations.
        Try
            Me.IoInterface = New FtdiMpsseSpi(IoConfiguration)
            Me.IoInterfaceLevShift = New FtdiMpsseSpi(IoLevelShifterConfiguration)
        Catch ex As Exception
            If ex.Message.StartsWith("Failed to load FTD2XX.DLL") Then
                MessageBox.Show(ex.Message & vbNewLine &
                                "Please insure the FTDI Drivers have been installed and the USB Interface Board is plugged in to the USB port." & vbNewLine &
                                "For help installing the drivers, please click on the Help menu then select Install Drivers.")
            ElseIf ex.Message.StartsWith("Failed to load function") Then
                MessageBox.Show("There is a versioning issue with the FTDI driver and this application." & vbNewLine &
                                "Please contact Elmerex with the following error information:" & vbNewLine & ex.Message)
            Else
                MessageBox.Show("Please contact Elmerex with the following error information:" & vbNewLine & ex.Message)
            End If
            Me.HasValidDriverHandle = False
        End Try

        If Me.HasValidDriverHandle Then
            Me.IoInterface.FT_MPSSE_HIGH_BUS_IDLE_VALUE = Me.PORT_C_IDLE_VALUE
            Me.IoInterface.FT_MPSSE_HIGH_BUS_IDLE_DIR = PORT_C_DIRECTION
            Me.IoInterface.FT_MPSSE_LOW_BUS_IDLE_VALUE = Me.PORT_D_IDLE_VALUE
            Me.IoInterface.FT_MPSSE_LOW_BUS_IDLE_DIR = PORT_D_DIRECTION

            ' On the level-shifter interface, both buses are set to value 255 with direction 255.
            Me.IoInterfaceLevShift.FT_MPSSE_HIGH_BUS_IDLE_VALUE = DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_VALUE
            Me.IoInterfaceLevShift.FT_MPSSE_HIGH_BUS_IDLE_DIR = DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_DIR
            Me.IoInterfaceLevShift.FT_MPSSE_LOW_BUS_IDLE_VALUE = DEFAULT_FT_MPSSE_LEV_SHIFT_LOW_BUS_IDLE_VALUE
            Me.IoInterfaceLevShift.FT_MPSSE_LOW_BUS_IDLE_DIR = DEFAULT_FT_MPSSE_LEV_SHIFT_LOW_BUS_IDLE_DIR
        End If

    End Sub


    ''' <summary>
    ''' Uses two boards of the same 2232H model with the A and B channel descriptions and no serial
    ''' number filter. The first channel becomes the main interface and the second the level-shifter
    ''' interface.
    ''' </summary>
    Public Sub New()

        'Apply the default board configuration
        Dim c1 As New IDTftdi.FTDI_BOARD_CONFIGURATION With
        {
            .FT_MODEL = FTD2XX.FTDI.FT_DEVICE.FT_DEVICE_2232H,
            .FT_DESCRIPTION = IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_A,
            .FT_SPECIFY_SERIAL_NUMBER = False,
            .FT_DESIRED_SERIAL = ""
        }
        Dim c2 As New IDTftdi.FTDI_BOARD_CONFIGURATION With
        {
            .FT_MODEL = FTD2XX.FTDI.FT_DEVICE.FT_DEVICE_2232H,
            .FT_DESCRIPTION = IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_B,
            .FT_SPECIFY_SERIAL_NUMBER = False,
            .FT_DESIRED_SERIAL = ""
        }
        ' The dictionaries must exist before CreateRegisters and CreateBitFields add to them, and
        ' both are filled before the interfaces are attempted. The tables are therefore usable
        ' even if the driver fails to load.
        Registers = New Dictionary(Of String, Byte)
        BitFields = New Dictionary(Of String, BitField)

        CreateRegisters()
        CreateBitFields()

        InstantiateIoInterface(c1, c2)
    End Sub

    ''' <summary>
    ''' Same sequence as the parameterless constructor, but with caller-supplied configurations for
    ''' the main and level-shifter interfaces.
    ''' </summary>
    Public Sub New(ByRef ioConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION,
                   ByRef ioLevelShifterConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION)

        Registers = New Dictionary(Of String, Byte)
        BitFields = New Dictionary(Of String, BitField)

        CreateRegisters()
        CreateBitFields()

        InstantiateIoInterface(ioConfiguration, ioLevelShifterConfiguration)
    End Sub

    ''' <summary>
    ''' ORs each default into its bit position. All port C defaults are 0, so PORT_C_IDLE_VALUE is
    ''' 0.
    ''' </summary>
    Private Sub calculateGpioDefaultIdleValues()
        Me.PORT_C_IDLE_VALUE = GPIO_STBY_A_DEFAULT << GPIO_STBY_A_BIT_NUMBER Or
                               GPIO_STBY_B_DEFAULT << GPIO_STBY_B_BIT_NUMBER Or
                               GPIO_DSA1_A_DEFAULT << GPIO_DSA1_A_BIT_NUMBER Or
                               GPIO_DSA1_B_DEFAULT << GPIO_DSA1_B_BIT_NUMBER Or
                               GPIO_DSA3_A_0_DEFAULT << GPIO_DSA3_A_0_BIT_NUMBER Or
                               GPIO_DSA3_A_1_DEFAULT << GPIO_DSA3_A_1_BIT_NUMBER Or
                               GPIO_DSA3_B_0_DEFAULT << GPIO_DSA3_B_0_BIT_NUMBER Or
                               GPIO_DSA3_B_1_DEFAULT << GPIO_DSA3_B_1_BIT_NUMBER

        ' Only CS0 defaults to 1, so PORT_D_IDLE_VALUE = 1 << 3 = 8. The chip select idles high,
        ' and MOSI, SCLK and the SPI/I3C select idle low.
        Me.PORT_D_IDLE_VALUE = GPIO_SPI_I3C_SEL_DEFAULT << GPIO_SPI_I3C_SEL_BIT_NUMBER Or
                               SPI_CS0_DEFAULT << SPI_CS0_BIT_NUMBER Or
                               SPI_MOSI_DEFAULT << SPI_MOSI_BIT_NUMBER Or
                               SPI_SCLK_DEFAULT << SPI_SCLK_BIT_NUMBER
    End Sub

    ''' <summary>
    ''' Reuses existing interface objects and only closes them first if they are already open, so a
    ''' second call reopens cleanly. It always finishes with ConfigurePort, which puts the pins back
    ''' to their default idle levels.
    ''' </summary>
    Public Sub Open()
        If IsNothing(Me.IoInterface) Then
            Me.IoInterface = New FtdiMpsseSpi(Me.IoConfiguration)
        Else
            ' isOpen goes False while a device is closed and becomes True only after both
            ' interfaces have opened again. If an Open call throws, the flag stays False.
            If Me.IoInterface.IsOpen Then
                Me.IoInterface.Close()
                Me.isOpen = False
            End If
        End If
        Me.IoInterface.Open()

        If IsNothing(Me.IoInterfaceLevShift) Then
            Me.IoInterfaceLevShift = New FtdiMpsseSpi(Me.IoLevelShifterConfiguration)
        Else
            If Me.IoInterfaceLevShift.IsOpen Then
                Me.IoInterfaceLevShift.Close()
                Me.isOpen = False
            End If
        End If
        Me.IoInterfaceLevShift.Open()
        Me.isOpen = True

        ConfigurePort()
    End Sub

    ''' <summary>
    ''' With doConfigurePort True, any existing interface is closed and replaced by a new object
    ''' built from the stored configuration, and then ConfigurePort runs. With False, the existing
    ''' objects are reopened as they are and the port setup, including the stored idle bytes, is
    ''' left alone.
    ''' </summary>
    Public Sub Open(ByVal doConfigurePort As Boolean)
        If IsNothing(Me.IoInterface) Then
            Me.IoInterface = New FtdiMpsseSpi(Me.IoConfiguration)
        Else
            ' Replacing the object discards whatever idle values the old interface held.
            ' ConfigurePort below then writes fresh ones, which is why the two always go together.
            If doConfigurePort Then
                If Me.IoInterface.IsOpen Then
                    Me.IoInterface.Close()
                    Me.isOpen = False
                End If
                Me.IoInterface = New FtdiMpsseSpi(Me.IoConfiguration)
            Else
                If Me.IoInterface.IsOpen Then
                    Me.IoInterface.Close()
                    Me.isOpen = False
                End If
            End If
        End If
        Me.IoInterface.Open()

        If IsNothing(Me.IoInterfaceLevShift) Then
            Me.IoInterfaceLevShift = New FtdiMpsseSpi(Me.IoLevelShifterConfiguration)
        Else
            If doConfigurePort Then
                If Me.IoInterfaceLevShift.IsOpen Then
                    Me.IoInterfaceLevShift.Close()
                    Me.isOpen = False
                End If
                Me.IoInterfaceLevShift = New FtdiMpsseSpi(Me.IoLevelShifterConfiguration)
            Else
                If Me.IoInterfaceLevShift.IsOpen Then
                    Me.IoInterfaceLevShift.Close()
                    Me.isOpen = False
                End If
            End If
        End If
        Me.IoInterfaceLevShift.Open()
        Me.isOpen = True

        ' When skipped, the pins keep whatever the reused interface objects last stored.
        If doConfigurePort Then
            Me.ConfigurePort()
        End If
    End Sub

    ''' <summary>
    ''' Both interfaces must already exist and be open, as after Open. Each one is put in SPI mode,
    ''' flushed and clocked, and then its idle bytes are stored and driven. Any earlier SetGpioDsa3A
    ''' or SetGpioDsa3B change is overwritten by the port C default of 0.
    ''' </summary>
    Public Sub ConfigurePort()
        Me.IoInterface.SetMpsseSpiMode()
        Me.IoInterface.flushBuffer()

        Me.IoInterface.SetClockFrequencyMHz(Me.CLOCK_FREQ_MHZ)

        ' The idle values are stored on the interface as well as driven. SetGpioDsa3A,
        ' SetGpioDsa3B and WriteSpiBytes start from these stored values, not from the pins.
        Me.IoInterface.FT_MPSSE_LOW_BUS_IDLE_VALUE = Me.PORT_D_IDLE_VALUE
        Me.IoInterface.FT_MPSSE_LOW_BUS_IDLE_DIR = PORT_D_DIRECTION
        Me.IoInterface.FT_MPSSE_HIGH_BUS_IDLE_VALUE = Me.PORT_C_IDLE_VALUE
        Me.IoInterface.FT_MPSSE_HIGH_BUS_IDLE_DIR = PORT_C_DIRECTION

        Me.IoInterface.setMpsseGpioLowByte(Me.PORT_D_IDLE_VALUE, PORT_D_DIRECTION)
        Me.IoInterface.setMpsseGpioHighByte(Me.PORT_C_IDLE_VALUE, PORT_C_DIRECTION)

        ' The level-shifter interface goes through the same steps with the all-255 values.
        Me.IoInterfaceLevShift.SetMpsseSpiMode()
        Me.IoInterfaceLevShift.flushBuffer()

        Me.IoInterfaceLevShift.SetClockFrequencyMHz(Me.CLOCK_FREQ_MHZ)

        Me.IoInterfaceLevShift.FT_MPSSE_HIGH_BUS_IDLE_VALUE = DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_VALUE
        Me.IoInterfaceLevShift.FT_MPSSE_HIGH_BUS_IDLE_DIR = DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_DIR
        Me.IoInterfaceLevShift.FT_MPSSE_LOW_BUS_IDLE_VALUE = DEFAULT_FT_MPSSE_LEV_SHIFT_LOW_BUS_IDLE_VALUE
        Me.IoInterfaceLevShift.FT_MPSSE_LOW_BUS_IDLE_DIR = DEFAULT_FT_MPSSE_LEV_SHIFT_LOW_BUS_IDLE_DIR

        ' Both constant pairs equal 255, so each bus is driven with value 255 and direction 255.
        Me.IoInterfaceLevShift.setMpsseGpioLowByte(DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_VALUE, DEFAULT_FT_MPSSE_LEV_SHIFT_HIGH_BUS_IDLE_DIR)
        Me.IoInterfaceLevShift.setMpsseGpioHighByte(DEFAULT_FT_MPSSE_LEV_SHIFT_LOW_BUS_IDLE_VALUE, DEFAULT_FT_MPSSE_LEV_SHIFT_LOW_BUS_IDLE_DIR)
    End Sub

    ''' <summary>
    ''' Tolerates interfaces that were never created or are already closed, and clears isOpen in
    ''' every case.
    ''' </summary>
    Public Sub Close()
        If Not IsNothing(Me.IoInterface) Then
            If Me.IoInterface.IsOpen Then
                Me.IoInterface.Close()
            End If
        End If
        If Not IsNothing(Me.IoInterfaceLevShift) Then
            If Me.IoInterfaceLevShift.IsOpen Then
                Me.IoInterfaceLevShift.Close()
            End If
        End If
        Me.isOpen = False
    End Sub

    ''' <returns>The first device that is configured with the configured communication type will be
    '''         indexed by 0, followed by the second and third as necessary.  Any device that is not configured
    '''         with the configured communication type will not be listed.</returns>
    Public Function GetSerialNumberArrayConfiguredDeviceType() As String()
        ' With no main interface, for example after the driver failed to load, an empty array is
        ' returned instead of a query.
        If IsNothing(Me.IoInterface) Then
            Return New String() {}
        End If
        Return Me.IoInterface.GetSerialNumberArrayConfiguredDeviceType()
    End Function

    ''' <summary>
    ''' Reports 0 adapters when the main interface was never created, so callers need no separate
    ''' Nothing check.
    ''' </summary>
    Public Sub GetNumberOfConnectedDevices(ByRef adapterCount As UInt32)
        If IsNothing(Me.IoInterface) Then
            adapterCount = 0
            Exit Sub
        End If
        Me.IoInterface.GetNumberOfConnectedDevices(adapterCount)
    End Sub

    ''' <summary>
    ''' Two registers, "A" and "B", both starting at 0. Dictionary.Add throws on a repeated key, so
    ''' the names must stay distinct.
    ''' </summary>
    Private Sub CreateRegisters()
        Me.Registers.Add("A", 0)
        Me.Registers.Add("B", 0)
    End Sub

    ''' <summary>
    ''' Every field has default 0 and maps raw values to display labels. Most take two values, DSA3
    ''' takes four (0 to 18 dB in 6 dB steps) and DSA2 takes thirty. AddBitField must run before
    ''' that field's AddBitFieldValue calls, because the latter looks the field up by key.
    ''' </summary>
    Private Sub CreateBitFields()
        AddBitField(Me.DSA0A, 0)
        AddBitFieldValue(Me.DSA0A, 0, "0dB")
        AddBitFieldValue(Me.DSA0A, 1, "6dB")

        AddBitField(Me.DSA0B, 0)
        AddBitFieldValue(Me.DSA0B, 0, "0dB")
        AddBitFieldValue(Me.DSA0B, 1, "6dB")

        AddBitField(Me.DSA1A, 0)
        AddBitFieldValue(Me.DSA1A, 0, "0dB")
        AddBitFieldValue(Me.DSA1A, 1, "6dB")

        AddBitField(Me.DSA1B, 0)
        AddBitFieldValue(Me.DSA1B, 0, "0dB")
        AddBitFieldValue(Me.DSA1B, 1, "6dB")

        AddBitField(Me.DSA2A, 0)
        ' Gives values 0 to 29 labelled "0dB" to "29dB", one dB per step. For example, value 12 is
        ' labelled "12dB".
        For i = CByte(0) To CByte(29)
            AddBitFieldValue(Me.DSA2A, i, String.Format("{0:D}dB", i))
        Next

        AddBitField(Me.DSA2B, 0)
        For i = CByte(0) To CByte(29)
            AddBitFieldValue(Me.DSA2B, i, String.Format("{0:D}dB", i))
        Next

        AddBitField(Me.DSA3A, 0)
        AddBitFieldValue(Me.DSA3A, 0, "0dB")
        AddBitFieldValue(Me.DSA3A, 1, "6dB")
        AddBitFieldValue(Me.DSA3A, 2, "12dB")
        AddBitFieldValue(Me.DSA3A, 3, "18dB")

        AddBitField(Me.DSA3B, 0)
        AddBitFieldValue(Me.DSA3B, 0, "0dB")
        AddBitFieldValue(Me.DSA3B, 1, "6dB")
        AddBitFieldValue(Me.DSA3B, 2, "12dB")
        AddBitFieldValue(Me.DSA3B, 3, "18dB")

        AddBitField(Me.AMP1BYPASSA, 0)
        AddBitFieldValue(Me.AMP1BYPASSA, 0, "Bypass_Off")
        AddBitFieldValue(Me.AMP1BYPASSA, 1, "Bypass_On")

        AddBitField(Me.AMP1BYPASSB, 0)
        AddBitFieldValue(Me.AMP1BYPASSB, 0, "Bypass_Off")
        AddBitFieldValue(Me.AMP1BYPASSB, 1, "Bypass_On")

        AddBitField(Me.STANDBYA, 0)
        AddBitFieldValue(Me.STANDBYA, 0, "Power_On")
        AddBitFieldValue(Me.STANDBYA, 1, "Standby")

        AddBitField(Me.STANDBYB, 0)
        AddBitFieldValue(Me.STANDBYB, 0, "Power_On")
        AddBitFieldValue(Me.STANDBYB, 1, "Standby")

    End Sub

    ''' <summary>
    ''' Get a BindingSource object initialized to the specified field name.
    ''' </summary>
    ''' <param name="fieldName">The field name passed as a string.</param>
    ''' <returns>The BindingSource object that represents this field.</returns>
    Public Function GetDataBindingSource(ByRef fieldName As Object) As BindingSource
        ' The argument is converted with CStr and used as the key. A name not added in
        ' CreateBitFields raises KeyNotFoundException from the dictionary.
        Return BitFields(CStr(fieldName)).BindingSource
    End Function

    ''' <summary>
    ''' Throws if fieldName is already present, since Dictionary.Add rejects duplicate keys.
    ''' </summary>
    Private Sub AddBitField(ByRef fieldName As String, ByRef defaultValue As Byte)
        Me.BitFields.Add(fieldName, New BitField(fieldName, defaultValue))
    End Sub

    ''' <summary>
    ''' Fails with KeyNotFoundException unless AddBitField created the field first.
    ''' </summary>
    Private Sub AddBitFieldValue(ByRef fieldName As String, ByRef digitalValue As Byte, ByRef enumString As String)
        Me.BitFields(fieldName).AddBitFieldValue(digitalValue, enumString)
    End Sub

    ''' <summary>
    ''' Sets bit 2 of the port D (low bus) byte, the bit whose default is 0 in PORT_D_IDLE_VALUE.
    ''' </summary>
    Public Sub SetGpioSpiI3CSelect(ByRef value As Boolean)
        Me.IoInterface.SetPortDLowByteBitValue(value, GPIO_SPI_I3C_SEL_BIT_NUMBER)
    End Sub

    ''' <summary>
    ''' The single-bit port C setters below (STBY A/B at bits 0 and 1, DSA1 A/B at bits 2 and 3) go
    ''' through the interface's own bit setter.
    ''' </summary>
    Public Sub SetGpioStdbyA(ByRef value As Boolean)
        Me.IoInterface.SetPortCHighByteBitValue(value, GPIO_STBY_A_BIT_NUMBER)
    End Sub

    Public Sub SetGpioStdbyB(ByRef value As Boolean)
        Me.IoInterface.SetPortCHighByteBitValue(value, GPIO_STBY_B_BIT_NUMBER)
    End Sub
    Public Sub SetGpioDsa1A(ByRef value As Boolean)
        Me.IoInterface.SetPortCHighByteBitValue(value, GPIO_DSA1_A_BIT_NUMBER)
    End Sub
    Public Sub SetGpioDsa1B(ByRef value As Boolean)
        Me.IoInterface.SetPortCHighByteBitValue(value, GPIO_DSA1_B_BIT_NUMBER)
    End Sub

    ''' <summary>
    ''' Writes the two low bits of value into port C bits 4 and 5 and leaves the other six bits as
    ''' stored. Any value above 3 uses only its low two bits.
    ''' </summary>
    Public Sub SetGpioDsa3A(ByRef value As Byte)
        ' Example: value 2 gives b0 = 0 and b1 = 1 * 32 = 32, so newValue is 32 (bit 5). Value 3
        ' gives 16 Or 32 = 48.
        Dim b0 As Byte = CByte((value And 1) * 16)
        Dim b1 As Byte = CByte(((value And 2) >> 1) * 32)
        Dim newValue As Byte = CByte(b0 Or b1)
        Dim idleValue As Byte = Me.IoInterface.FT_MPSSE_HIGH_BUS_IDLE_VALUE
        ' The two masks clear bits 4 and 5 so that the OR below replaces them instead of merging
        ' with the old setting.
        idleValue = CByte(idleValue And &HEF)
        idleValue = CByte(idleValue And &HDF)
        ' The new value is saved back as the stored idle value before it is driven, so later port
        ' C changes start from it.
        Me.IoInterface.FT_MPSSE_HIGH_BUS_IDLE_VALUE = idleValue Or newValue
        Me.IoInterface.setMpsseGpioHighByte(Me.IoInterface.FT_MPSSE_HIGH_BUS_IDLE_VALUE, Me.IoInterface.FT_MPSSE_HIGH_BUS_IDLE_DIR)
    End Sub
    ''' <summary>
    ''' Same as SetGpioDsa3A but for bits 6 and 7. For example, value 3 gives 64 Or 128 = 192, and
    ''' the masks &amp;HBF and &amp;H7F clear those two bits first.
    ''' </summary>
    Public Sub SetGpioDsa3B(ByRef value As Byte)
        Dim b0 As Byte = CByte((value And 1) * 64)
        Dim b1 As Byte = CByte(((value And 2) >> 1) * 128)
        Dim newValue As Byte = CByte(b0 Or b1)
        Dim idleValue As Byte = Me.IoInterface.FT_MPSSE_HIGH_BUS_IDLE_VALUE
        idleValue = CByte(idleValue And &HBF)
        idleValue = CByte(idleValue And &H7F)
        Me.IoInterface.FT_MPSSE_HIGH_BUS_IDLE_VALUE = idleValue Or newValue
        Me.IoInterface.setMpsseGpioHighByte(Me.IoInterface.FT_MPSSE_HIGH_BUS_IDLE_VALUE, Me.IoInterface.FT_MPSSE_HIGH_BUS_IDLE_DIR)
    End Sub

    ''' <summary>
    ''' Packs a two-byte frame and sends it on CS0. Example: chipAddress 1, pathSelect 1, dsa2 10,
    ''' dsa1 1, ampBypass 0 gives byte 0 = 64 Or 32 Or 12 = 108 (&amp;H6C) and byte 1 = &amp;H80 Or
    ''' 40 Or 2 Or 0 = 170 (&amp;HAA).
    ''' </summary>
    Public Sub writeSerialByteSpi(ByRef chipAddress As Byte, ByRef pathSelect As Byte, ByRef dsa2 As Byte, ByRef dsa1 As Byte, ByRef ampBypass As Byte)
        Dim outputBytes(1) As Byte

        'Assemble data to write to SPI port
        outputBytes(0) = CByte((chipAddress And 3) << 6 Or (pathSelect And 1) << 5 Or 12)
        ' dsa2 is masked to five bits (0 to 31) and sits in bits 2 to 6. Bit 7 is always set, bit
        ' 1 holds dsa1 and bit 0 holds ampBypass.
        outputBytes(1) = CByte(&H80 Or
                               (dsa2 And &H1F) << 2 Or
                               (dsa1 And 1) << 1 Or
                               (ampBypass And 1))
        ' lengthToSend is 2, the size of outputBytes.
        Me.WriteSpiBytes(outputBytes, Convert.ToUInt32(outputBytes.Length), FtdiMpsseSpi.ChipSelect.Cs0)
    End Sub

    ''' <summary>
    ''' Builds one MPSSE command buffer and sends it in a single WriteBytes call. The chip select is
    ''' held low for 3 pin-setting triplets before the data and 12 after it. It is then restored for
    ''' 12 more, and a closing bit-clock command follows. lengthToSend must be from 1 to the array
    ''' length, because 0 overflows the UInt32 subtraction and a larger value breaks the Array.Copy.
    ''' </summary>
    Public Sub WriteSpiBytes(ByRef byteArray() As Byte, ByRef lengthToSend As UInt32, ByRef chipSelectPin As FtdiMpsseSpi.ChipSelect)
        'Give the chip select bit property a more descriptive name.
        Dim chipSelect As Byte = CByte(chipSelectPin)

        'Set the chip select bit to low
        Dim lowByte As Byte = Me.IoInterface.FT_MPSSE_LOW_BUS_IDLE_VALUE And Not chipSelect
        'We will want the MOSI bit set to the same value it is set to prior to this transfer when the transfer completes.
        Dim lowByteReturnValue As Byte = Me.IoInterface.FT_MPSSE_LOW_BUS_IDLE_VALUE

        'Add 12 byte padding before the CS sequence and after so slave can see the CS (it takes a few bytes to activate it.)
        'Add 36 more bytes before the write to return SPI port to idle state.
        Dim commandBuffer(12 + lengthToSend + 36 + 36 + 3) As Byte
        ' The bound above gives a length of lengthToSend + 88, which is exactly 9 + 3 +
        ' lengthToSend + 36 + 36 + 4 bytes. Example: 2 data bytes give a 90-byte buffer.
        Dim bytecount As UInt32 = 0
        Dim byteLength As UInt32

        ' Each triplet is command &H80, the low-bus value (chip select bits cleared) and the
        ' stored low-bus direction. Repeating it holds the level for several command times.
        For i As UInt32 = 1 To 3 'set the value before the CS sequence
            commandBuffer(bytecount) = &H80
            bytecount += 1UI
            commandBuffer(bytecount) = lowByte
            bytecount += 1UI
            commandBuffer(bytecount) = Me.IoInterface.FT_MPSSE_LOW_BUS_IDLE_DIR
            bytecount += 1UI
        Next

        'Command to handle only 16 bits of data and DO NOT return data.
        commandBuffer(bytecount) = 17
        bytecount += 1UI
        'Data buffer size lower byte setup.
        commandBuffer(bytecount) = CByte((lengthToSend - 1) And 255)
        bytecount += 1UI
        'Data buffer size upper byte setup.
        commandBuffer(bytecount) = CByte((lengthToSend - 1) >> 8)
        bytecount += 1UI
        'Copy the byte array to the command buffer.
        Array.Copy(byteArray, 0, commandBuffer, bytecount, lengthToSend)
        ' bytecount now points just past the copied data, where the trailing chip-select triplets
        ' begin.
        bytecount += lengthToSend

        ' 12 triplets keep the chip select low after the data so the last clocks finish before it
        ' rises.
        For i As UInt32 = 1 To 12 'keep the CS sequence at the end of the SPI transfer
            commandBuffer(bytecount) = &H80
            bytecount += 1UI
            commandBuffer(bytecount) = lowByte
            bytecount += 1UI
            commandBuffer(bytecount) = Me.IoInterface.FT_MPSSE_LOW_BUS_IDLE_DIR
            bytecount += 1UI
        Next
        ' These triplets restore the low bus to its stored idle value, which raises the chip
        ' select again when the idle value has it high, as the default of 8 does.
        For i As UInt32 = 1 To 12 'return value at the end of the SPI transfer
            commandBuffer(bytecount) = &H80
            bytecount += 1UI
            commandBuffer(bytecount) = lowByteReturnValue
            bytecount += 1UI
            commandBuffer(bytecount) = Me.IoInterface.FT_MPSSE_LOW_BUS_IDLE_DIR
            bytecount += 1UI
        Next

        'Sleep for 1 SCLK period with the last bits on the line to provide a stop condition.
        byteLength = 1UI
        ' Closing bit-clock command whose data byte is 0, so the MOSI line is left low when the
        ' chip select has already risen.
        commandBuffer(bytecount) = &H13
        bytecount += 1UI
        commandBuffer(bytecount) = System.Convert.ToByte((byteLength - 1) And 255)
        bytecount += 1UI
        commandBuffer(bytecount) = System.Convert.ToByte((byteLength - 1) >> 8)
        bytecount += 1UI
        commandBuffer(bytecount) = &H0 'Send one bit 0 on the MOSI line during on the last SCLK edge 
        'so that when we drive CS bit high coming up after the last edge of SCLK, the D0 line doesn't do something during transition.
        bytecount += 1UI

        ' Stale receive bytes are flushed before the write. If any remain after the flush, the
        ' method throws before sending anything.
        Dim rxBytesLeftInBuffer As UInt32 = 0UI
        Me.IoInterface.GetNumberRxBytesAvailable(rxBytesLeftInBuffer)

        If rxBytesLeftInBuffer > 0 Then
            Me.IoInterface.flushBuffer()
        End If

        rxBytesLeftInBuffer = 0UI
        Me.IoInterface.GetNumberRxBytesAvailable(rxBytesLeftInBuffer)

        If rxBytesLeftInBuffer > 0 Then
            Throw New Exception("ftdiMpsseSpi.m Bytes left in Rx buffer after buffer flush.")
        End If

        ' commandBuffer.Length is sent, which equals bytecount at this point because the buffer
        ' was sized to fit exactly.
        Me.IoInterface.WriteBytes(commandBuffer, CUInt(commandBuffer.Length))

        ' The same flush-and-verify step after the write. An exception here means the command was
        ' sent but the receive buffer could not be emptied.
        rxBytesLeftInBuffer = 0
        Me.IoInterface.GetNumberRxBytesAvailable(rxBytesLeftInBuffer)

        If rxBytesLeftInBuffer > 0 Then
            Me.IoInterface.flushBuffer()
        End If

        rxBytesLeftInBuffer = 0
        Me.IoInterface.GetNumberRxBytesAvailable(rxBytesLeftInBuffer)

        If rxBytesLeftInBuffer > 0 Then
            Throw New Exception("ftdiMpsseSpi.m Bytes left in Rx buffer after buffer flush.")
        End If
    End Sub

End Class
