' STAND-IN for FTDI's D2XX driver (FTD2XX.FTDI) and the FT2232H USB interface board behind it.
' It is not the real driver and drives no hardware. The boards it lists come from a text file, one
' board serial a line, named by the environment variable FTD2XX_STUB_BOARDS and read again at each
' enumeration; with the variable unset the driver counts as not installed. Each board is one
' FT2232H: two devices, serial + "A" and serial + "B". An opened device carries out the MPSSE
' commands written to it and reports what its pins and SPI lines do, a line each on standard error
' and in Record.
Public Class FTDI

    Public Const BOARDS_VARIABLE As String = "FTD2XX_STUB_BOARDS"

    Public Enum FT_STATUS
        FT_OK = 0
        FT_DEVICE_NOT_FOUND = 2
        FT_DEVICE_NOT_OPENED = 3
        FT_IO_ERROR = 4
    End Enum

    Public Enum FT_DEVICE
        FT_DEVICE_2232H = 6
    End Enum

    Public Class FT_PURGE
        Public Const FT_PURGE_RX As Byte = 1
        Public Const FT_PURGE_TX As Byte = 2
    End Class

    Public Class FT_DEVICE_INFO_NODE
        Public Type As FT_DEVICE
        Public SerialNumber As String
        Public Description As String
    End Class

    ''' <summary>
    ''' One FT2232H channel: its pins and MPSSE state stay while the board is plugged in, whether a
    ''' handle is open or not.
    ''' </summary>
    Private Class Channel
        Public MpsseEnabled As Boolean
        Public LowPins As Byte
        Public LowDir As Byte
        Public HighPins As Byte
        Public HighDir As Byte
        Public Pending As New List(Of Byte)
        Public RxQueue As New Queue(Of Byte)
        Public IsOpen As Boolean
    End Class

    Private Shared ReadOnly Channels As New Dictionary(Of String, Channel)

    ''' <summary>
    ''' Every line reported on standard error, in order, without the "FTD2XX stub: " prefix.
    ''' </summary>
    Public Shared ReadOnly Record As New List(Of String)

    Private _serial As String
    Private _channel As Channel

    Public Sub New()
        If String.IsNullOrEmpty(Environment.GetEnvironmentVariable(BOARDS_VARIABLE)) Then
            Throw New Exception("Failed to load FTD2XX.DLL.  Are the FTDI drivers installed?")
        End If
    End Sub

    Private Shared Sub Report(line As String)
        SyncLock Record
            Record.Add(line)
        End SyncLock
        Console.Error.WriteLine("FTD2XX stub: " & line)
    End Sub

    ''' <summary>
    ''' The serials of the devices plugged in now; channels of boards that were pulled are forgotten.
    ''' </summary>
    Private Shared Function ConnectedSerials() As List(Of String)
        Dim serials As New List(Of String)
        Dim path As String = Environment.GetEnvironmentVariable(BOARDS_VARIABLE)
        If Not String.IsNullOrEmpty(path) AndAlso IO.File.Exists(path) Then
            For Each line As String In IO.File.ReadAllLines(path)
                If line.Trim() <> "" Then
                    serials.Add(line.Trim() & "A")
                    serials.Add(line.Trim() & "B")
                End If
            Next
        End If
        SyncLock Channels
            For Each gone As String In Channels.Keys.Where(Function(s) Not serials.Contains(s)).ToList()
                Channels.Remove(gone)
            Next
        End SyncLock
        Return serials
    End Function

    Public ReadOnly Property IsOpen As Boolean
        Get
            Return _channel IsNot Nothing
        End Get
    End Property

    Public Function GetNumberOfDevices(ByRef devcount As UInt32) As FT_STATUS
        devcount = CUInt(ConnectedSerials().Count)
        Return FT_STATUS.FT_OK
    End Function

    Public Function GetDeviceList(devicelist As FT_DEVICE_INFO_NODE()) As FT_STATUS
        Dim serials As List(Of String) = ConnectedSerials()
        For i As Integer = 0 To Math.Min(serials.Count, devicelist.Length) - 1
            devicelist(i) = New FT_DEVICE_INFO_NODE With {
                .Type = FT_DEVICE.FT_DEVICE_2232H,
                .SerialNumber = serials(i),
                .Description = "Dual RS232-HS " & serials(i).Substring(serials(i).Length - 1)
            }
        Next
        Return FT_STATUS.FT_OK
    End Function

    Public Function OpenBySerialNumber(serialnumber As String) As FT_STATUS
        If Not ConnectedSerials().Contains(serialnumber) Then
            Return FT_STATUS.FT_DEVICE_NOT_FOUND
        End If
        SyncLock Channels
            If Not Channels.ContainsKey(serialnumber) Then
                Channels(serialnumber) = New Channel()
            End If
            If Channels(serialnumber).IsOpen Then
                Return FT_STATUS.FT_DEVICE_NOT_OPENED
            End If
            _channel = Channels(serialnumber)
            _channel.IsOpen = True
        End SyncLock
        _serial = serialnumber
        Report(_serial & " opened")
        Return FT_STATUS.FT_OK
    End Function

    Public Function Close() As FT_STATUS
        If _channel Is Nothing Then
            Return FT_STATUS.FT_DEVICE_NOT_OPENED
        End If
        _channel.IsOpen = False
        _channel = Nothing
        Report(_serial & " closed")
        Return FT_STATUS.FT_OK
    End Function

    ''' <summary>
    ''' Open and still plugged in: once an enumeration has found the board pulled, every call made
    ''' through its handle fails. The boards file is read only at enumeration and open.
    ''' </summary>
    Private Function Reachable() As FT_STATUS
        If _channel Is Nothing Then
            Return FT_STATUS.FT_DEVICE_NOT_OPENED
        End If
        SyncLock Channels
            If Not Channels.ContainsKey(_serial) OrElse Channels(_serial) IsNot _channel Then
                Return FT_STATUS.FT_IO_ERROR
            End If
        End SyncLock
        Return FT_STATUS.FT_OK
    End Function

    Public Function ResetDevice() As FT_STATUS
        Return Purge(FT_PURGE.FT_PURGE_RX Or FT_PURGE.FT_PURGE_TX)
    End Function

    Public Function SetBitMode(mask As Byte, bitmode As Byte) As FT_STATUS
        Dim status As FT_STATUS = Reachable()
        If status = FT_STATUS.FT_OK Then
            _channel.MpsseEnabled = (bitmode = 2)
        End If
        Return status
    End Function

    Public Function SetLatency(latency As Byte) As FT_STATUS
        Return Reachable()
    End Function

    Public Function SetFlowControl(flowcontrol As UInt16, xon As Byte, xoff As Byte) As FT_STATUS
        Return Reachable()
    End Function

    Public Function SetTimeouts(readtimeout As UInt32, writetimeout As UInt32) As FT_STATUS
        Return Reachable()
    End Function

    Public Function Purge(purgemask As UInt32) As FT_STATUS
        Dim status As FT_STATUS = Reachable()
        If status = FT_STATUS.FT_OK Then
            If (purgemask And FT_PURGE.FT_PURGE_RX) <> 0 Then _channel.RxQueue.Clear()
            If (purgemask And FT_PURGE.FT_PURGE_TX) <> 0 Then _channel.Pending.Clear()
        End If
        Return status
    End Function

    Public Function GetRxBytesAvailable(ByRef rxqueue As UInt32) As FT_STATUS
        Dim status As FT_STATUS = Reachable()
        rxqueue = If(status = FT_STATUS.FT_OK, CUInt(_channel.RxQueue.Count), 0UI)
        Return status
    End Function

    Public Function Read(dataBuffer As Byte(), numBytesToRead As UInt32, ByRef numBytesRead As UInt32) As FT_STATUS
        Dim status As FT_STATUS = Reachable()
        numBytesRead = 0
        While status = FT_STATUS.FT_OK AndAlso numBytesRead < numBytesToRead AndAlso _channel.RxQueue.Count > 0
            dataBuffer(numBytesRead) = _channel.RxQueue.Dequeue()
            numBytesRead += 1UI
        End While
        Return status
    End Function

    Public Function Write(dataBuffer As Byte(), numBytesToWrite As UInt32, ByRef numBytesWritten As UInt32) As FT_STATUS
        Dim status As FT_STATUS = Reachable()
        numBytesWritten = 0
        If status <> FT_STATUS.FT_OK Then
            Return status
        End If
        numBytesWritten = numBytesToWrite
        If Not _channel.MpsseEnabled Then
            Report(String.Format("{0} not in MPSSE mode, {1} bytes dropped", _serial, numBytesToWrite))
            Return status
        End If
        _channel.Pending.AddRange(dataBuffer.Take(CInt(numBytesToWrite)))
        While RunCommand()
        End While
        Return status
    End Function

    ''' <summary>
    ''' Carries out the first whole MPSSE command waiting in Pending and removes it. False when the
    ''' command is not complete yet.
    ''' </summary>
    Private Function RunCommand() As Boolean
        Dim p As List(Of Byte) = _channel.Pending
        If p.Count = 0 Then Return False
        Dim length As Integer
        Select Case p(0)
            Case &H80, &H82, &H86
                length = 3
            Case &H11, &H31
                If p.Count < 3 Then Return False
                length = 3 + p(1) + p(2) * 256 + 1
            Case &H13
                length = 3
            Case Else
                length = 1
        End Select
        If p.Count < length Then Return False
        Dim cmd As Byte() = p.Take(length).ToArray()
        p.RemoveRange(0, length)
        Select Case cmd(0)
            Case &H80
                _channel.LowPins = cmd(1)
                _channel.LowDir = cmd(2)
                Report(String.Format("{0} low pins={1:X2} dir={2:X2}", _serial, cmd(1), cmd(2)))
            Case &H82
                _channel.HighPins = cmd(1)
                _channel.HighDir = cmd(2)
                Report(String.Format("{0} high pins={1:X2} dir={2:X2}", _serial, cmd(1), cmd(2)))
            Case &H86
                Dim divisor As Integer = cmd(1) + cmd(2) * 256
                Report(String.Format("{0} clock divisor={1} ({2} Hz)", _serial, divisor, 60000000 \ ((divisor + 1) * 2)))
            Case &H11, &H31
                Dim data As Byte() = cmd.Skip(3).ToArray()
                Report(String.Format("{0} spi out {1} (low pins={2:X2})", _serial, BitConverter.ToString(data).Replace("-", " "), _channel.LowPins))
                If cmd(0) = &H31 Then
                    ' No loopback: each bit read is the level on ADBUS2 (MISO), an output on this board.
                    For Each b As Byte In data
                        _channel.RxQueue.Enqueue(If((_channel.LowPins And 4) <> 0, CByte(&HFF), CByte(0)))
                    Next
                End If
            Case &H13
                Report(String.Format("{0} spi bits out {1} of {2:X2} (low pins={3:X2})", _serial, cmd(1) + 1, cmd(2), _channel.LowPins))
            Case &H87, &H85, &H8A, &H97, &H8D
            Case Else
                _channel.RxQueue.Enqueue(&HFA)
                _channel.RxQueue.Enqueue(cmd(0))
        End Select
        Return True
    End Function

End Class
