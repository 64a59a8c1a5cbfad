''' <summary>
''' One channel of an FTDI USB interface board, over FTDI's D2XX managed driver. Creating it loads
''' the driver; Open picks the device by the configuration.
''' </summary>
Public Class IDTftdi

    ''' <summary>
    ''' The descriptions an FT2232H gives its two channels.
    ''' </summary>
    Public Enum FT_ZALNORIA_DESCRIPTION
        DUAL_RS232_HS_A
        DUAL_RS232_HS_B
    End Enum

    ''' <summary>
    ''' A class, so that a serial set on the configuration after the interface is built is used by
    ''' its next Open.
    ''' </summary>
    Public Class FTDI_BOARD_CONFIGURATION
        Public Property FT_MODEL As FTD2XX.FTDI.FT_DEVICE
        Public Property FT_DESCRIPTION As FT_ZALNORIA_DESCRIPTION
        Public Property FT_SPECIFY_SERIAL_NUMBER As Boolean
        Public Property FT_DESIRED_SERIAL As String
    End Class

    Protected ReadOnly LATENCY As Byte = 2
    Protected ReadOnly RX_TIMEOUT As UInt32 = 1000
    Protected ReadOnly TX_TIMEOUT As UInt32 = 1000

    Private ReadOnly Configuration As FTDI_BOARD_CONFIGURATION
    Private ReadOnly Device As FTD2XX.FTDI

    Public Sub New()
        Me.New(New FTDI_BOARD_CONFIGURATION With {
            .FT_MODEL = FTD2XX.FTDI.FT_DEVICE.FT_DEVICE_2232H,
            .FT_DESCRIPTION = FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_A
        })
    End Sub

    Public Sub New(ByRef configuration As FTDI_BOARD_CONFIGURATION)
        Me.Configuration = configuration
        Me.Device = New FTD2XX.FTDI()
    End Sub

    Private Shared Sub CheckStatus(status As FTD2XX.FTDI.FT_STATUS, name As String)
        If status <> FTD2XX.FTDI.FT_STATUS.FT_OK Then
            Throw New Exception("IDTftdi.vb Call to FTD2XX_NET." & name & " returned error " & status.ToString())
        End If
    End Sub

    Private Function DescriptionText() As String
        If Me.Configuration.FT_DESCRIPTION = FT_ZALNORIA_DESCRIPTION.DUAL_RS232_HS_B Then
            Return "Dual RS232-HS B"
        End If
        Return "Dual RS232-HS A"
    End Function

    ''' <summary>
    ''' The full serials, in driver order, of the connected devices of the configured model and
    ''' description.
    ''' </summary>
    Private Function GetConfiguredDeviceSerials() As List(Of String)
        Dim count As UInt32 = 0
        Me.GetNumberOfConnectedDevices(count)
        Dim nodes(CInt(count) - 1) As FTD2XX.FTDI.FT_DEVICE_INFO_NODE
        CheckStatus(Me.Device.GetDeviceList(nodes), "GetDeviceList")
        Return nodes.Where(Function(n) n IsNot Nothing AndAlso n.Type = Me.Configuration.FT_MODEL AndAlso
                                       n.Description = Me.DescriptionText()).
                     Select(Function(n) n.SerialNumber).ToList()
    End Function

    ''' <summary>
    ''' The configured devices' serials without the trailing channel letter.
    ''' </summary>
    Public Function GetSerialNumberArrayConfiguredDeviceType() As String()
        Return GetConfiguredDeviceSerials().Select(Function(s) s.Substring(0, s.Length - 1)).ToArray()
    End Function

    Public Sub GetNumberOfConnectedDevices(ByRef count As UInt32)
        CheckStatus(Me.Device.GetNumberOfDevices(count), "GetNumberOfDevices")
    End Sub

    Public Sub Open()
        Dim serial As String = Me.Configuration.FT_DESIRED_SERIAL
        If Not Me.Configuration.FT_SPECIFY_SERIAL_NUMBER Then
            Dim serials As List(Of String) = GetConfiguredDeviceSerials()
            If serials.Count = 0 Then
                Throw New Exception("IDTftdi.vb No " & Me.DescriptionText() & " device is connected.")
            End If
            serial = serials(0)
        End If
        CheckStatus(Me.Device.OpenBySerialNumber(serial), "OpenBySerialNumber")
    End Sub

    Public Sub Close()
        CheckStatus(Me.Device.Close(), "Close")
    End Sub

    Public ReadOnly Property IsOpen As Boolean
        Get
            Return Me.Device.IsOpen
        End Get
    End Property

    Public Function ResetDevice() As FTD2XX.FTDI.FT_STATUS
        Return Me.Device.ResetDevice()
    End Function

    Public Function SetBitMode(mask As Byte, mode As Byte) As FTD2XX.FTDI.FT_STATUS
        Return Me.Device.SetBitMode(mask, mode)
    End Function

    Public Function SetLatency(latency As Byte) As FTD2XX.FTDI.FT_STATUS
        Return Me.Device.SetLatency(latency)
    End Function

    Public Function SetFlowControl(flowControl As UInt16, xon As Byte, xoff As Byte) As FTD2XX.FTDI.FT_STATUS
        Return Me.Device.SetFlowControl(flowControl, xon, xoff)
    End Function

    Public Function SetTimeouts(readTimeout As UInt32, writeTimeout As UInt32) As FTD2XX.FTDI.FT_STATUS
        Return Me.Device.SetTimeouts(readTimeout, writeTimeout)
    End Function

    ''' <summary>
    ''' Empties both the receive and the transmit queue.
    ''' </summary>
    Public Sub flushBuffer()
        CheckStatus(Me.Device.Purge(FTD2XX.FTDI.FT_PURGE.FT_PURGE_RX Or FTD2XX.FTDI.FT_PURGE.FT_PURGE_TX), "Purge")
    End Sub

    Public Sub GetNumberRxBytesAvailable(ByRef count As UInt32)
        CheckStatus(Me.Device.GetRxBytesAvailable(count), "GetRxBytesAvailable")
    End Sub

    Public Sub WriteBytes(buffer As Byte(), count As UInt32)
        Dim written As UInt32 = 0
        CheckStatus(Me.Device.Write(buffer, count, written), "Write")
        If written <> count Then
            Throw New Exception(String.Format("IDTftdi.vb Only {0} of {1} bytes were written.", written, count))
        End If
    End Sub

    ''' <summary>
    ''' The bytes that arrived within the read timeout, at most count; fewer when the device sent
    ''' fewer.
    ''' </summary>
    Public Function readData(count As UInt32) As Byte()
        Dim buffer(CInt(count) - 1) As Byte
        Dim received As UInt32 = 0
        CheckStatus(Me.Device.Read(buffer, count, received), "Read")
        ReDim Preserve buffer(CInt(received) - 1)
        Return buffer
    End Function

    ''' <summary>
    ''' Writes the opcode and its data bytes, then reads length bytes back when length is above zero.
    ''' </summary>
    Public Sub sendMpsseCommand(cmd As Byte, data As Byte(), length As UInt32, ByRef bytesReturned As Byte())
        Dim buffer(data.Length) As Byte
        buffer(0) = cmd
        data.CopyTo(buffer, 1)
        Me.WriteBytes(buffer, CUInt(buffer.Length))
        If length > 0 Then
            bytesReturned = Me.readData(length)
        End If
    End Sub

    Public Sub setMpsseGpioLowByte(value As Byte, direction As Byte)
        Me.sendMpsseCommand(&H80, {value, direction}, 0, Nothing)
    End Sub

    Public Sub setMpsseGpioHighByte(value As Byte, direction As Byte)
        Me.sendMpsseCommand(&H82, {value, direction}, 0, Nothing)
    End Sub

    Public Sub setMpsseDisableLoopback()
        Me.sendMpsseCommand(&H85, {}, 0, Nothing)
    End Sub

    Public Sub setMpsseDisableClockDivideByFive()
        Me.sendMpsseCommand(&H8A, {}, 0, Nothing)
    End Sub

    Public Sub setMpsseDisableAdaptiveClocking()
        Me.sendMpsseCommand(&H97, {}, 0, Nothing)
    End Sub

    Public Sub setMpsseDisableThreePhaseClocking()
        Me.sendMpsseCommand(&H8D, {}, 0, Nothing)
    End Sub

End Class
