Public Class Form1
    'Const Definitions
    Const PRODUCT_NAME As String = "F0443"
    Const COMPANY_URL As String = "http://www.exampledevices.example"
    Const COMPANY_NAME As String = "Example Devices Corp."

    '  HW Thread Status Messages
    Const MESSAGE_SEARCHING_USB_BOARDS As String = "Searching for connected USB interface boards.  Please wait..."
    Const MESSAGE_CONNECTED_USB_BOARDS As String = "USB interface board connected."
    Const MESSAGE_NO_USB_BOARDS_DETECTED As String = "Please connect USB interface board."
    Const MESSAGE_NO_USB_DRIVER_DETECTED As String = "FTDI Drivers not found.  Please click the Help menu then select Install Drivers."
    ''' <summary>
    ''' This interval is also the longest wait before a newly plugged board is noticed.
    ''' </summary>
    Const USB_HARDWARE_SCAN_INTERVAL_MS As Integer = 2500

    'Operational Flags
    Private VALID_ADAPTER_CONNECTED As Boolean = False
    ''' <summary>
    ''' True only inside btnSetDefaults_Click; the write handlers return early while it is set.
    ''' </summary>
    Private SETTING_DEFAULT_VALUES As Boolean = False

    'Operational Variables
    Private _f0443 As F0443
    ''' <summary>
    ''' -1 can never equal a device count, so the first poll always runs a scan, even when no boards
    ''' are attached.
    ''' </summary>
    Private _connectedInterfaceCount As Integer = -1

    'Startup Checks
    Private GUI_DISPLAYED As Boolean = False 'Auto-changed on events - Toggle to proceed with transfer events
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Set the image as the form's icon
        Me.Icon = My.Resources.elmerex

        'Set the PictureBox image
        pbCompanyLogo.Image = My.Resources.elmerex_logomark_l_clearspace

        'Write the Company URL to the status strip
        toolStrLblWebLink.Text = COMPANY_URL

        'Set default tab
        tabMainForm.SelectedTab = tabMainForm.TabPages("tabPageRegisterView")

        'Set the hardware polling interval
        tmrDutConnection.Interval = USB_HARDWARE_SCAN_INTERVAL_MS
    End Sub

    ''' <summary>
    ''' Both configurations describe the same FT2232H model: channel A drives the chip IO and
    ''' channel B drives the level shifter. Serial matching stays off until a board is picked in
    ''' cbAdapterSerialNumbers.
    ''' </summary>
    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        'Initialize driver
        Dim ioBoardAConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION = New IDTftdi.FTDI_BOARD_CONFIGURATION With {
            .FT_MODEL = FTD2XX.FTDI.FT_DEVICE.FT_DEVICE_2232H,
            .FT_DESCRIPTION = IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_A,
            .FT_SPECIFY_SERIAL_NUMBER = False
        }

        Dim ioLevelShifterBoardConfiguration As IDTftdi.FTDI_BOARD_CONFIGURATION = New IDTftdi.FTDI_BOARD_CONFIGURATION With {
            .FT_MODEL = FTD2XX.FTDI.FT_DEVICE.FT_DEVICE_2232H,
            .FT_DESCRIPTION = IDTftdi.FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_B,
            .FT_SPECIFY_SERIAL_NUMBER = False
        }

        _f0443 = New F0443(ioBoardAConfiguration, ioLevelShifterBoardConfiguration)

        'Initialize the device's Chip Select Address combobox: limit the chip address to those defined in F0443IoLevelShifter
        'This chipaddress value is limited to a byte to identify the individual chip address in a multi-drop SPI configuration
        Me.cbChipAddress.Items.Clear()
        Me.cbChipAddress.Items.AddRange(_f0443.validSpiAddresses)
        ' Index 0 requires validSpiAddresses to hold at least one entry; an empty list throws
        ' here.
        Me.cbChipAddress.SelectedIndex = 0  'Default to the primary address of 0

        AddBindings()

        'Start the DUT Polling
        tmrDutConnection.Enabled = True

        ' This is set last. The bindings above set DataSource and SelectedIndex, which raise
        ' SelectedIndexChanged, and every handler returns while this flag is False. Setup
        ' therefore writes nothing to the hardware.
        GUI_DISPLAYED = True
    End Sub

    Private Sub AddBindings()
        'Call my wrapper bindings function that simply adds the 'Value' and 'Key' from a dictionary for a particular bitfield
        AddBindingToKeyAndValue(_f0443.DSA0A, Me.cbDSA0_A, Me.cbRegVal_DSA0_A, Me.cbRegDig_DSA0_A)
        AddBindingToKeyAndValue(_f0443.DSA1A, Me.cbDSA1_A, Me.cbRegVal_DSA1_A, Me.cbRegDig_DSA1_A)
        AddBindingToKeyAndValue(_f0443.DSA2A, Me.cbDSA2_A, Me.cbRegVal_DSA2_A, Me.cbRegDig_DSA2_A)
        AddBindingToKeyAndValue(_f0443.DSA3A, Me.cbDSA3_A, Me.cbRegVal_DSA3_A, Me.cbRegDig_DSA3_A)
        AddBindingToKeyAndValue(_f0443.STANDBYA, Me.cbStandby_A, Me.cbRegVal_Standby_A, Me.cbRegDig_Standby_A)
        AddBindingToKeyAndValue(_f0443.AMP1BYPASSA, Me.cbAmpByp1_A, Me.cbRegVal_AMP1_A, Me.cbRegDig_AMP1_A)
        AddBindingToKeyAndValue(_f0443.DSA0B, Me.cbDSA0_B, Me.cbRegVal_DSA0_B, Me.cbRegDig_DSA0_B)
        AddBindingToKeyAndValue(_f0443.DSA1B, Me.cbDSA1_B, Me.cbRegVal_DSA1_B, Me.cbRegDig_DSA1_B)
        AddBindingToKeyAndValue(_f0443.DSA2B, Me.cbDSA2_B, Me.cbRegVal_DSA2_B, Me.cbRegDig_DSA2_B)
        AddBindingToKeyAndValue(_f0443.DSA3B, Me.cbDSA3_B, Me.cbRegVal_DSA3_B, Me.cbRegDig_DSA3_B)
        AddBindingToKeyAndValue(_f0443.STANDBYB, Me.cbStandby_B, Me.cbRegVal_Standby_B, Me.cbRegDig_Standby_B)
        AddBindingToKeyAndValue(_f0443.AMP1BYPASSB, Me.cbAmpByp1_B, Me.cbRegVal_AMP1_B, Me.cbRegDig_AMP1_B)
    End Sub

    ''' <summary>
    ''' All three comboboxes share one BindingSource, so they share one current position. Picking an
    ''' entry in any of them moves the other two. That is how a change on the Control View or in the
    ''' Functional Value column reaches the digital-value handlers that write the hardware.
    ''' </summary>
    Private Sub AddBindingToKeyAndValue(ByRef fieldName As String, ByRef cbDataSelection As ComboBox, ByRef cbFunctionalValue As ComboBox, ByRef cbDigitalValue As ComboBox)
        'Get the binding source shared by all three comboboxes
        Dim dataBinding As BindingSource = _f0443.GetDataBindingSource(fieldName)

        'Copy the binding for 'Value' into the combobox for the care abouts
        cbDataSelection.DataSource = dataBinding
        cbDataSelection.DisplayMember = "Value"
        cbDataSelection.ValueMember = "Key"

        'Copy the binding for 'Value' into the combobox for the non-care abouts
        cbFunctionalValue.DataSource = dataBinding
        cbFunctionalValue.DisplayMember = "Value"
        cbFunctionalValue.ValueMember = "Key"

        'Copy the binding for 'Key' into the combobox for the non-care abouts
        cbDigitalValue.DataSource = dataBinding
        ' The digital column shows the Key, which is the byte sent to the chip, while the other
        ' two columns show the Value text. The items are KeyValuePair(Of Byte, String), and the
        ' write handlers cast to that type.
        cbDigitalValue.DisplayMember = "Key"
        cbDigitalValue.ValueMember = "Value"
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Using New CenteredMessageBox(Me)
            If MessageBox.Show("Are you sure you want to exit?", "Exit Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Application.Exit()
            End If
        End Using
    End Sub

    Private Sub Form1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only a user close asks for confirmation. Application.Exit from the Exit menu raises
        ' FormClosing with a different CloseReason, so the user is not asked twice.
        If e.CloseReason = CloseReason.UserClosing Then
            Using New CenteredMessageBox(Me)
                If MessageBox.Show("Are you sure you want to exit?", "Exit Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    e.Cancel = True
                End If
            End Using
        End If
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Dim MESSAGE_ABOUT_MENU As String = PRODUCT_NAME & " Evaluation Software" & vbCrLf &
                                             "Version " & Application.ProductVersion & vbCrLf &
                                             "Copyright 2019-2021 Example Devices Corp." & vbCrLf &
                                             "All rights reserved." & vbCrLf & vbCrLf &
                                             COMPANY_URL

        Using New CenteredMessageBox(Me)
            MessageBox.Show(MESSAGE_ABOUT_MENU, PRODUCT_NAME & " Application Software")
        End Using
    End Sub

    ''' <summary>
    ''' One handler serves both the status-strip link and the logo.
    ''' </summary>
    Private Sub pbCompanyLogo_Click(sender As Object, e As EventArgs) Handles toolStrLblWebLink.Click, pbCompanyLogo.Click
        ' A failure to start the browser is ignored.
        Try
            System.Diagnostics.Process.Start(COMPANY_URL)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tmrDutConnection_Tick(sender As Object, e As EventArgs) Handles tmrDutConnection.Tick
        'Check to see if the _F0443 object has been defined
        'Exit if it hasn't been defined yet
        If IsNothing(_f0443) Then Return

        ' Any exception is shown in the status strip and swallowed, so the timer keeps polling
        ' every 2500 ms.
        Try
            'Check to see if the device has a valid driver handle
            If _f0443.HasValidDriverHandle Then
                'Device has a valid driver handle
                'Now Check the number of connected devices
                Dim m_ulNumDevs As UInteger = 0
                _f0443.GetNumberOfConnectedDevices(m_ulNumDevs)

                'Check if the number of devices changed since the last poll
                'Hardware polling and Serial Number updates occur in the ComboBox.SelectedIndexChanged() event
                If _connectedInterfaceCount <> m_ulNumDevs Then
                    ' The open handle belongs to the previously listed board. Closing it first
                    ' lets the rescan reopen the board by the newly selected serial.
                    If _f0443.isOpen Then
                        _f0443.Close()
                    End If
                    ' The count is stored before the rescan. If the serial lookup fails, the
                    ' rescan resets it, so the next tick sees a change again and retries.
                    _connectedInterfaceCount = CInt(m_ulNumDevs)
                    ' Refilling the list sets SelectedIndex, which runs
                    ' cbAdapterSerialNumbers_SelectedIndexChanged and reopens the board.
                    UpdateInterfaceSerialNumberComboBox()
                End If
            Else
                'Device does not have a valid USB Driver... This likely happened to due to a power management lapse.
                'Device will automatically be closed on disconnect.
                VALID_ADAPTER_CONNECTED = False

                'Reset the Serial Number Combobox contents
                cbAdapterSerialNumbers.Items.Clear()
                cbAdapterSerialNumbers.Items.Add("USB Interface Drivers Not Found")
                cbAdapterSerialNumbers.SelectedIndex = 0

                'Notify the user an error occured and display the details to use in the status strip
                toolStrLblConnectionStatus.Text = MESSAGE_NO_USB_DRIVER_DETECTED
            End If
        Catch ex As Exception
            'Notify the user an error occured and display the details to use in the status strip
            toolStrLblConnectionStatus.Text = "Unable to poll the FTDI USB Device for number of connected devices."
        End Try
    End Sub

    Private Sub UpdateInterfaceSerialNumberComboBox()
        'Set the status strip to warn user of the search for hardware
        toolStrLblConnectionStatus.Text = MESSAGE_SEARCHING_USB_BOARDS

        'Intentionally have the status strip refresh rather than wait for the 2.5 second polling duration
        mainStatusStrip.Refresh()

        'Try to get the available serial numbers of the device type
        Dim availableSerialNumbers As String()
        Try
            availableSerialNumbers = _f0443.GetSerialNumberArrayConfiguredDeviceType()
        Catch ex As Exception
            ' A failed lookup is treated like an empty list: the form shows "None" and clears
            ' VALID_ADAPTER_CONNECTED. The count is reset so that the next poll looks again.
            availableSerialNumbers = New String(-1) {}
            _connectedInterfaceCount = -1
        End Try

        'Actions with a valid serial number
        If availableSerialNumbers.Length > 0 Then
            cbAdapterSerialNumbers.Items.Clear()

            'Add the serial number to the combobox
            For Each st As String In availableSerialNumbers
                cbAdapterSerialNumbers.Items.Add(st)
            Next

            ' This must be True before the selection below opens the board and before
            ' btnUpdateAll_Click, which return early otherwise.
            VALID_ADAPTER_CONNECTED = True

            'Set the selection to the first enumerated device serial number
            cbAdapterSerialNumbers.SelectedIndex = 0

            'Notify the user a valid USB interface board has been detected
            toolStrLblConnectionStatus.Text = MESSAGE_CONNECTED_USB_BOARDS

            'Update all the displayed values based on the values from the chip
            btnUpdateAll_Click(btnUpdateAll, New EventArgs)
        Else
            VALID_ADAPTER_CONNECTED = False

            'Reset the Serial Number Combobox contents
            cbAdapterSerialNumbers.Items.Clear()
            cbAdapterSerialNumbers.Items.Add("None")
            cbAdapterSerialNumbers.SelectedIndex = 0

            'Notify the user no supported device could be found
            toolStrLblConnectionStatus.Text = MESSAGE_NO_USB_BOARDS_DETECTED
        End If
    End Sub

    Private Sub rbCommSPI_CheckedChanged(sender As Object, e As EventArgs) Handles rbCommSPI.CheckedChanged
        ' CheckedChanged can fire while InitializeComponent sets rbCommSPI.Checked, before _f0443
        ' exists. This guard returns before openBoard would dereference it.
        If Not GUI_DISPLAYED Then
            Return
        End If

        'Configure and open the F0443 if a USB Interface board is detected
        Try
            openBoard(False)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to open the USB Interface board.")
            End Using
            Return
        End Try

        If (rbCommSPI.Checked) AndAlso Not IsNothing(_f0443) Then
            _f0443.SelectedCommType = F0443.F0443CommType.Spi

            'Set the GPIO if configured and detected
            Dim isI3CSelected As Boolean = False

            'Set the GPIO I3C/SPI Level Shifter Switching Signal
            Try
                ' False sets the level-shifter select line for SPI; the I3C handler passes True.
                _f0443.SetGpioSpiI3CSelect(isI3CSelected)
            Catch ex As Exception
                Using New CenteredMessageBox(Me)
                    MessageBox.Show("Unable to set the GPIO Value on the USB Interface board.")
                End Using
            End Try
        End If
    End Sub

    Private Sub rbCommI3C_CheckedChanged(sender As Object, e As EventArgs) Handles rbCommI3C.CheckedChanged
        If Not GUI_DISPLAYED Then
            Return
        End If

        'Configure and open the F0443 if a USB Interface board is detected
        Try
            openBoard(False)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to open the USB Interface board.")
            End Using
            Return
        End Try

        'Disable the AutoClose Timer during the interval of communication
        tmrAutoClose.Enabled = False

        If (rbCommI3C.Checked) AndAlso Not IsNothing(_f0443) Then
            _f0443.SelectedCommType = F0443.F0443CommType.I3C

            'Set the GPIO if configured and detected
            Dim isI3CSelected As Boolean = True

            'Set the GPIO I3C/SPI Level Shifter Switching Signal
            Try
                _f0443.SetGpioSpiI3CSelect(isI3CSelected)
            Catch ex As Exception
                Using New CenteredMessageBox(Me)
                    MessageBox.Show("Unable to set the GPIO Value on the USB Interface board.")
                End Using
            End Try
        End If
        tmrAutoClose.Enabled = True
    End Sub

    Private Sub cbAdapterSerialNumbers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAdapterSerialNumbers.SelectedIndexChanged
        If Not GUI_DISPLAYED Then
            Return
        End If

        ' The list holds a placeholder, not a serial, while no board is detected.
        If Not VALID_ADAPTER_CONNECTED Then
            Return
        End If

        'If the port is currently open, close it
        If _f0443.isOpen Then
            Try
                _f0443.Close()
            Catch ex As Exception
                'This is placed in a try/catch clause to allow for disconnection events and power-downs/ups
            End Try
        End If

        'Stop auto-closing of interfaces while reconfiring devices
        tmrAutoClose.Enabled = False

        'Reconfigure the new device's serial number
        _f0443.IoConfiguration.FT_DESIRED_SERIAL = cbAdapterSerialNumbers.Items(cbAdapterSerialNumbers.SelectedIndex).ToString + "A"
        ' From here on both configurations match by serial. The IO channel uses the listed serial
        ' plus "A" and the level-shifter channel uses it plus "B"; for example, "12345" gives
        ' "12345A" and "12345B".
        _f0443.IoConfiguration.FT_SPECIFY_SERIAL_NUMBER = True
        _f0443.IoLevelShifterConfiguration.FT_DESIRED_SERIAL = cbAdapterSerialNumbers.Items(cbAdapterSerialNumbers.SelectedIndex).ToString + "B"
        _f0443.IoLevelShifterConfiguration.FT_SPECIFY_SERIAL_NUMBER = True

        'Configure and open the F0443 if a USB Interface board is detected
        Try
            ' Only this path passes True. The Close above normally leaves the board shut, so this
            ' call reaches Open and the GPIO ports get configured for the newly selected board.
            openBoard(True)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to open the USB Interface board.")
            End Using
            Return
        End Try

        'Start auto-closing of interfaces once all devices have been reconfigured
        tmrAutoClose.Enabled = True
    End Sub

    ''' <summary>
    ''' Pushes every current selection to the hardware in this order: the SPI/I3C select line, the
    ''' six parallel fields over GPIO, then the two serial words. It runs after each successful
    ''' board scan and after Set Defaults.
    ''' </summary>
    Private Sub btnUpdateAll_Click(sender As Object, e As EventArgs) Handles btnUpdateAll.Click
        If Not GUI_DISPLAYED Then
            Return
        End If

        ' Set by the scan; with no board detected there is nothing to write.
        If Not VALID_ADAPTER_CONNECTED Then
            Return
        End If

        'Configure and open the F0443 if a USB Interface board is detected
        Try
            openBoard(False)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to open the USB Interface board.")
            End Using
            Return
        End Try

        'Update the SPI/I3C Selection Signal
        rbCommI3C_CheckedChanged(sender, e)
        ' Both handlers are called, and each sets the select line only when its own button is
        ' checked. At most one select-line write happens.
        rbCommSPI_CheckedChanged(sender, e)

        'Serial Data Transfer Progresses
        'Parallel data transfer progresses used to ae based on signal changes, but GPIO should be initialized
        'with their default pinmap values not yet specified in the USB interface since no software has transfered
        'data to the USB Interface beforehand

        'Update the GPIO signals
        cbRegDig_Standby_A_SelectedIndexChanged(sender, e)
        cbRegDig_Standby_B_SelectedIndexChanged(sender, e)
        cbRegDig_DSA1_A_SelectedIndexChanged(sender, e)
        cbRegDig_DSA1_B_SelectedIndexChanged(sender, e)
        cbRegDig_DSA3_A_SelectedIndexChanged(sender, e)
        cbRegDig_DSA3_B_SelectedIndexChanged(sender, e)

        'Write all of the serial values
        SerialPortA_SelectedIndexChanged(sender, e)
        SerialPortB_SelectedIndexChanged(sender, e)

    End Sub
    ''' <summary>
    ''' configurePort only takes effect when the board is not open yet; an already open board keeps
    ''' its current port setup. Disabling and re-enabling tmrAutoClose restarts its 5000 ms
    ''' countdown, so the board closes five seconds after the last access. Exceptions from Open
    ''' reach the caller, which reports them and returns.
    ''' </summary>
    Private Sub openBoard(Optional ByRef configurePort As Boolean = False)
        'Disable the AutoClose Timer during the interval of QSPI Data Transfer
        tmrAutoClose.Enabled = False

        'Setting the configurePort value to "True"  configures the GPIO output ports A and B on the due to this change
        If Not _f0443.isOpen Then
            _f0443.Open(configurePort)
        End If

        'Re-enable the Auto Close Timer
        tmrAutoClose.Enabled = True
    End Sub

    ''' <summary>
    ''' One handler covers the three channel-A fields carried in the serial word. A change to any of
    ''' them resends all three together.
    ''' </summary>
    Private Sub SerialPortA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbRegDig_DSA0_A.SelectedIndexChanged, cbRegDig_DSA2_A.SelectedIndexChanged, cbRegDig_AMP1_A.SelectedIndexChanged
        If Not GUI_DISPLAYED Then
            Return
        End If

        If Not VALID_ADAPTER_CONNECTED Then
            Return
        End If

        ' Set Defaults moves twelve selections one at a time. Without this early return, each move
        ' would send a word built from a mix of old and new fields. btnSetDefaults_Click sends
        ' everything once at the end instead.
        If SETTING_DEFAULT_VALUES Then
            Return
        End If

        'Bitfields & Data Widths
        'DSA2_A4:0 DSA0_A0 AMP1_A0
        Dim chipAddress As Byte = Convert.ToByte(Me.cbChipAddress.Items(Me.cbChipAddress.SelectedIndex))
        ' Each digital combobox must have a selection. These reads come before the Try, and a
        ' SelectedIndex of -1 makes Items throw.
        Dim digDSA2Selection As Byte = DirectCast(cbRegDig_DSA2_A.Items(cbRegDig_DSA2_A.SelectedIndex), KeyValuePair(Of Byte, String)).Key
        Dim digDSA0Selection As Byte = DirectCast(cbRegDig_DSA0_A.Items(cbRegDig_DSA0_A.SelectedIndex), KeyValuePair(Of Byte, String)).Key
        Dim digAMP1Selection As Byte = DirectCast(cbRegDig_AMP1_A.Items(cbRegDig_AMP1_A.SelectedIndex), KeyValuePair(Of Byte, String)).Key

        'Configure and open the F0443 if a USB Interface board is detected
        Try
            openBoard(False)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to open the USB Interface board.")
            End Using
            Return
        End Try

        'Disable the AutoClose Timer during the interval of communication
        tmrAutoClose.Enabled = False

        Try
            ' PATH_A_BYTE addresses channel A. The field order DSA2, DSA0, AMP1 follows the
            ' bit layout noted above.
            _f0443.writeSerialByteSpi(chipAddress, F0443.PATH_A_BYTE, digDSA2Selection, digDSA0Selection, digAMP1Selection)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to write the serial word to the USB Interface board.")
            End Using
        End Try
        ' Re-arming here restarts the auto-close countdown from the end of this write.
        tmrAutoClose.Enabled = True
    End Sub

    ''' <summary>
    ''' Same as channel A, using the B comboboxes and PATH_B_BYTE.
    ''' </summary>
    Private Sub SerialPortB_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbRegDig_DSA2_B.SelectedIndexChanged, cbRegDig_DSA0_B.SelectedIndexChanged, cbRegDig_AMP1_B.SelectedIndexChanged
        If Not GUI_DISPLAYED Then
            Return
        End If

        If Not VALID_ADAPTER_CONNECTED Then
            Return
        End If

        If SETTING_DEFAULT_VALUES Then
            Return
        End If

        'Bitfields & Data Widths
        'DSA2_B4:0 DSA0_B0 AMP1_B0
        Dim chipAddress As Byte = Convert.ToByte(Me.cbChipAddress.Items(Me.cbChipAddress.SelectedIndex))
        Dim digDSA2Selection As Byte = DirectCast(cbRegDig_DSA2_B.Items(cbRegDig_DSA2_B.SelectedIndex), KeyValuePair(Of Byte, String)).Key
        Dim digDSA0Selection As Byte = DirectCast(cbRegDig_DSA0_B.Items(cbRegDig_DSA0_B.SelectedIndex), KeyValuePair(Of Byte, String)).Key
        Dim digAMP1Selection As Byte = DirectCast(cbRegDig_AMP1_B.Items(cbRegDig_AMP1_B.SelectedIndex), KeyValuePair(Of Byte, String)).Key

        'Configure and open the F0443 if a USB Interface board is detected
        Try
            openBoard(False)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to open the USB Interface board.")
            End Using
            Return
        End Try

        'Disable the AutoClose Timer during the interval of QSPI Data Transfer
        tmrAutoClose.Enabled = False

        Try
            _f0443.writeSerialByteSpi(chipAddress, F0443.PATH_B_BYTE, digDSA2Selection, digDSA0Selection, digAMP1Selection)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to write the serial word to the USB Interface board.")
            End Using
        End Try
        tmrAutoClose.Enabled = True
    End Sub

    ''' <summary>
    ''' Standby A is a single GPIO line. Convert.ToBoolean turns key 0 into False and any non-zero
    ''' key into True.
    ''' </summary>
    Private Sub cbRegDig_Standby_A_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbRegDig_Standby_A.SelectedIndexChanged
        If Not GUI_DISPLAYED Then
            Return
        End If

        If Not VALID_ADAPTER_CONNECTED Then
            Return
        End If

        If SETTING_DEFAULT_VALUES Then
            Return
        End If

        'Bitfields & Data Widths
        'STANDBY_A0
        Dim digStandbyASelection As Boolean = Convert.ToBoolean(DirectCast(cbRegDig_Standby_A.Items(cbRegDig_Standby_A.SelectedIndex), KeyValuePair(Of Byte, String)).Key)

        'Configure and open the F0443 if a USB Interface board is detected
        Try
            openBoard(False)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to open the USB Interface board.")
            End Using
            Return
        End Try

        'Disable the AutoClose Timer during the interval of QSPI Data Transfer
        tmrAutoClose.Enabled = False

        'Set the GPIO StandbyA Pin based on the selected digital value
        Try
            _f0443.SetGpioStdbyA(digStandbyASelection)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to write the GPIO standby A value to the USB Interface board.")
            End Using
        End Try
        tmrAutoClose.Enabled = True
    End Sub

    ''' <summary>
    ''' Same single-line conversion as Standby A, for channel B.
    ''' </summary>
    Private Sub cbRegDig_Standby_B_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbRegDig_Standby_B.SelectedIndexChanged
        If Not GUI_DISPLAYED Then
            Return
        End If

        If Not VALID_ADAPTER_CONNECTED Then
            Return
        End If

        If SETTING_DEFAULT_VALUES Then
            Return
        End If

        'Bitfields & Data Widths
        'STANDBY_B0
        Dim digStandbyBSelection As Boolean = Convert.ToBoolean(DirectCast(cbRegDig_Standby_B.Items(cbRegDig_Standby_B.SelectedIndex), KeyValuePair(Of Byte, String)).Key)

        'Configure and open the F0443 if a USB Interface board is detected
        Try
            openBoard(False)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to open the USB Interface board.")
            End Using
            Return
        End Try

        'Disable the AutoClose Timer during the interval of QSPI Data Transfer
        tmrAutoClose.Enabled = False

        'Set the GPIO StandbyB Pin based on the selected digital value
        Try
            _f0443.SetGpioStdbyB(digStandbyBSelection)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to write the GPIO standby B value to the USB Interface board.")
            End Using
        End Try
        tmrAutoClose.Enabled = True
    End Sub

    ''' <summary>
    ''' DSA1 A is a single GPIO line; key 0 gives False and any other key gives True.
    ''' </summary>
    Private Sub cbRegDig_DSA1_A_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbRegDig_DSA1_A.SelectedIndexChanged
        If Not GUI_DISPLAYED Then
            Return
        End If

        If Not VALID_ADAPTER_CONNECTED Then
            Return
        End If

        If SETTING_DEFAULT_VALUES Then
            Return
        End If

        'Bitfields & Data Widths
        'DSA1_A0
        Dim digDSA1ASelection As Boolean = Convert.ToBoolean(DirectCast(cbRegDig_DSA1_A.Items(cbRegDig_DSA1_A.SelectedIndex), KeyValuePair(Of Byte, String)).Key)

        'Configure and open the F0443 if a USB Interface board is detected
        Try
            openBoard(False)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to open the USB Interface board.")
            End Using
            Return
        End Try

        'Disable the AutoClose Timer during the interval of QSPI Data Transfer
        tmrAutoClose.Enabled = False

        'Set the GPIO DSA1_A Pin based on the selected digital value
        Try
            _f0443.SetGpioDsa1A(digDSA1ASelection)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to write the GPIO DSA1_A value to the USB Interface board.")
            End Using
        End Try
        tmrAutoClose.Enabled = True
    End Sub

    Private Sub cbRegDig_DSA1_B_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbRegDig_DSA1_B.SelectedIndexChanged
        If Not GUI_DISPLAYED Then
            Return
        End If

        If Not VALID_ADAPTER_CONNECTED Then
            Return
        End If

        If SETTING_DEFAULT_VALUES Then
            Return
        End If

        'Bitfields & Data Widths
        'DSA1_B0
        Dim digDSA1BSelection As Boolean = Convert.ToBoolean(DirectCast(cbRegDig_DSA1_B.Items(cbRegDig_DSA1_B.SelectedIndex), KeyValuePair(Of Byte, String)).Key)

        'Configure and open the F0443 if a USB Interface board is detected
        Try
            openBoard(False)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to open the USB Interface board.")
            End Using
            Return
        End Try

        'Disable the AutoClose Timer during the interval of QSPI Data Transfer
        tmrAutoClose.Enabled = False

        'Set the GPIO DSA1_B Pin based on the selected digital value
        Try
            _f0443.SetGpioDsa1B(digDSA1BSelection)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to write the GPIO DSA1_B value to the USB Interface board.")
            End Using
        End Try
        tmrAutoClose.Enabled = True
    End Sub

    ''' <summary>
    ''' DSA3 A spans more than one bit, so its key is passed as a whole byte rather than reduced to
    ''' a Boolean.
    ''' </summary>
    Private Sub cbRegDig_DSA3_A_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbRegDig_DSA3_A.SelectedIndexChanged
        If Not GUI_DISPLAYED Then
            Return
        End If

        If Not VALID_ADAPTER_CONNECTED Then
            Return
        End If

        If SETTING_DEFAULT_VALUES Then
            Return
        End If

        'Bitfields & Data Widths
        'DSA3_A1:0
        Dim digDSA3ASelection As Byte = Convert.ToByte(DirectCast(cbRegDig_DSA3_A.Items(cbRegDig_DSA3_A.SelectedIndex), KeyValuePair(Of Byte, String)).Key)

        'Configure and open the F0443 if a USB Interface board is detected
        Try
            openBoard(False)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to open the USB Interface board.")
            End Using
            Return
        End Try

        'Disable the AutoClose Timer during the interval of QSPI Data Transfer
        tmrAutoClose.Enabled = False

        'Set the GPIO DSA3_A Pins based on the selected digital value
        Try
            _f0443.SetGpioDsa3A(digDSA3ASelection)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to write the GPIO DSA3_A value to the USB Interface board.")
            End Using
        End Try
        tmrAutoClose.Enabled = True
    End Sub

    Private Sub cbRegDig_DSA3_B_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbRegDig_DSA3_B.SelectedIndexChanged
        If Not GUI_DISPLAYED Then
            Return
        End If

        If Not VALID_ADAPTER_CONNECTED Then
            Return
        End If

        If SETTING_DEFAULT_VALUES Then
            Return
        End If

        'Bitfields & Data Widths
        'DSA3_B1:0
        Dim digDSA3BSelection As Byte = Convert.ToByte(DirectCast(cbRegDig_DSA3_B.Items(cbRegDig_DSA3_B.SelectedIndex), KeyValuePair(Of Byte, String)).Key)

        'Configure and open the F0443 if a USB Interface board is detected
        Try
            openBoard(False)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to open the USB Interface board.")
            End Using
            Return
        End Try

        'Disable the AutoClose Timer during the interval of QSPI Data Transfer
        tmrAutoClose.Enabled = False

        'Set the GPIO DSA3_B Pins based on the selected digital value
        Try
            _f0443.SetGpioDsa3B(digDSA3BSelection)
        Catch ex As Exception
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to write the GPIO DSA3_B value to the USB Interface board.")
            End Using
        End Try
        tmrAutoClose.Enabled = True
    End Sub

    Private Sub InstallIODriversToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InstallIODriversToolStripMenuItem.Click
        Dim driverHelpForm As New frmFtdiDriverHelp()
        driverHelpForm.ShowDialog()
    End Sub
    Private Sub EVBConnectionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EVBConnectionsToolStripMenuItem.Click
        Dim connectionHelpForm As New f0443ConnectionHelp()
        connectionHelpForm.ShowDialog()
    End Sub

    Private Sub btnSetDefaults_Click(sender As Object, e As EventArgs) Handles btnSetDefaults.Click
        'Suspend the hardware writes while the default values are selected
        SETTING_DEFAULT_VALUES = True

        Try
            ' SelectedItem is matched with Equals, and KeyValuePair compares field by field. A
            ' newly built pair therefore selects the list entry with the same key and text. A
            ' default key missing from DataSourceDictionary throws KeyNotFoundException, which
            ' lands in the Catch below.
            cbRegVal_DSA0_A.SelectedItem = New KeyValuePair(Of Byte, String)(_f0443.BitFields(_f0443.DSA0A).DefaultValue, _f0443.BitFields(_f0443.DSA0A).DataSourceDictionary(_f0443.BitFields(_f0443.DSA0A).DefaultValue))
            cbRegVal_DSA0_B.SelectedItem = New KeyValuePair(Of Byte, String)(_f0443.BitFields(_f0443.DSA0B).DefaultValue, _f0443.BitFields(_f0443.DSA0B).DataSourceDictionary(_f0443.BitFields(_f0443.DSA0B).DefaultValue))
            cbRegVal_DSA1_A.SelectedItem = New KeyValuePair(Of Byte, String)(_f0443.BitFields(_f0443.DSA1A).DefaultValue, _f0443.BitFields(_f0443.DSA1A).DataSourceDictionary(_f0443.BitFields(_f0443.DSA1A).DefaultValue))
            cbRegVal_DSA1_B.SelectedItem = New KeyValuePair(Of Byte, String)(_f0443.BitFields(_f0443.DSA1B).DefaultValue, _f0443.BitFields(_f0443.DSA1B).DataSourceDictionary(_f0443.BitFields(_f0443.DSA1B).DefaultValue))
            cbRegVal_DSA2_A.SelectedItem = New KeyValuePair(Of Byte, String)(_f0443.BitFields(_f0443.DSA2A).DefaultValue, _f0443.BitFields(_f0443.DSA2A).DataSourceDictionary(_f0443.BitFields(_f0443.DSA2A).DefaultValue))
            cbRegVal_DSA2_B.SelectedItem = New KeyValuePair(Of Byte, String)(_f0443.BitFields(_f0443.DSA2B).DefaultValue, _f0443.BitFields(_f0443.DSA2B).DataSourceDictionary(_f0443.BitFields(_f0443.DSA2B).DefaultValue))
            cbRegVal_DSA3_A.SelectedItem = New KeyValuePair(Of Byte, String)(_f0443.BitFields(_f0443.DSA3A).DefaultValue, _f0443.BitFields(_f0443.DSA3A).DataSourceDictionary(_f0443.BitFields(_f0443.DSA3A).DefaultValue))
            cbRegVal_DSA3_B.SelectedItem = New KeyValuePair(Of Byte, String)(_f0443.BitFields(_f0443.DSA3B).DefaultValue, _f0443.BitFields(_f0443.DSA3B).DataSourceDictionary(_f0443.BitFields(_f0443.DSA3B).DefaultValue))
            cbRegVal_AMP1_A.SelectedItem = New KeyValuePair(Of Byte, String)(_f0443.BitFields(_f0443.AMP1BYPASSA).DefaultValue, _f0443.BitFields(_f0443.AMP1BYPASSA).DataSourceDictionary(_f0443.BitFields(_f0443.AMP1BYPASSA).DefaultValue))
            cbRegVal_AMP1_B.SelectedItem = New KeyValuePair(Of Byte, String)(_f0443.BitFields(_f0443.AMP1BYPASSB).DefaultValue, _f0443.BitFields(_f0443.AMP1BYPASSB).DataSourceDictionary(_f0443.BitFields(_f0443.AMP1BYPASSB).DefaultValue))
            cbRegVal_Standby_A.SelectedItem = New KeyValuePair(Of Byte, String)(_f0443.BitFields(_f0443.STANDBYA).DefaultValue, _f0443.BitFields(_f0443.STANDBYA).DataSourceDictionary(_f0443.BitFields(_f0443.STANDBYA).DefaultValue))
            cbRegVal_Standby_B.SelectedItem = New KeyValuePair(Of Byte, String)(_f0443.BitFields(_f0443.STANDBYB).DefaultValue, _f0443.BitFields(_f0443.STANDBYB).DataSourceDictionary(_f0443.BitFields(_f0443.STANDBYB).DefaultValue))
        Catch ex As Exception
            'Notify the user that the default values could not be set
            Using New CenteredMessageBox(Me)
                MessageBox.Show("Unable to set the default values.  Please contact your support engineer.")
            End Using
            ' The flag must be cleared on this path too. Left True, every later digital-value
            ' change would return without writing.
            SETTING_DEFAULT_VALUES = False
            Return
        End Try
        'Allow events to resume
        SETTING_DEFAULT_VALUES = False
        ' One full write of every field, made only after all defaults are in place.
        btnUpdateAll_Click(sender, e)
    End Sub
    ''' <summary>
    ''' The auto-close timer is one-shot. It disables itself here and is re-armed by the next access
    ''' through openBoard or a write handler.
    ''' </summary>
    Private Sub tmrAutoClose_Tick(sender As Object, e As EventArgs) Handles tmrAutoClose.Tick
        'Disable the Auto Close Timer
        tmrAutoClose.Enabled = False

        'Close the USB interface
        If _f0443.isOpen Then
            _f0443.Close()
        End If
    End Sub
End Class
