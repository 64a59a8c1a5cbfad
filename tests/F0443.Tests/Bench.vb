<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The test bench: boards for the FTDI stand-in, the main window as the program opens it, and an
''' operator that answers every message box and help dialog that comes up.
''' </summary>
Friend Module Bench

    Private _boardCount As Integer = 0

    ''' <summary>
    ''' Plugs in boards with new serials (one per count) and returns them; the stand-in reads them
    ''' from the file named by its variable.
    ''' </summary>
    Function PlugBoards(count As Integer) As String()
        Console.SetError(IO.TextWriter.Null)
        Dim serials = Enumerable.Range(0, count).Select(Function(i) "TB" & Threading.Interlocked.Increment(_boardCount).ToString("D4")).ToArray()
        Dim path = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(path, serials)
        Environment.SetEnvironmentVariable(FTD2XX.FTDI.BOARDS_VARIABLE, path)
        Return serials
    End Function

    Sub SetBoards(ParamArray serials() As String)
        IO.File.WriteAllLines(Environment.GetEnvironmentVariable(FTD2XX.FTDI.BOARDS_VARIABLE), serials)
    End Sub

    Sub Pump(ms As Integer)
        Dim watch = Diagnostics.Stopwatch.StartNew()
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop While watch.ElapsedMilliseconds < ms
    End Sub

    ''' <summary>
    ''' What the stand-in reported for one device (serial with channel letter) from record line
    ''' number since on.
    ''' </summary>
    Function Shown(device As String, Optional since As Integer = 0) As List(Of String)
        SyncLock FTD2XX.FTDI.Record
            Return FTD2XX.FTDI.Record.Skip(since).Where(Function(l) l.StartsWith(device & " ")).
                Select(Function(l) l.Substring(device.Length + 1)).ToList()
        End SyncLock
    End Function

    Function Mark() As Integer
        SyncLock FTD2XX.FTDI.Record
            Return FTD2XX.FTDI.Record.Count
        End SyncLock
    End Function

    Function LastSpiWord(device As String) As String
        Return Shown(device).Last(Function(l) l.StartsWith("spi out ")).Substring(8, 5)
    End Function

    Function LastHighPins(device As String) As String
        Return Shown(device).Last(Function(l) l.StartsWith("high pins=")).Substring(10, 2)
    End Function

    Function CallPrivate(target As Object, name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
    End Function

    Sub Choose(combo As ComboBox, key As Byte)
        combo.SelectedIndex = combo.Items.Cast(Of KeyValuePair(Of Byte, String)).ToList().FindIndex(Function(kv) kv.Key = key)
    End Sub

End Module

''' <summary>
''' A message box as the operator saw it.
''' </summary>
Friend Class SeenBox
    Public Caption As String
    Public Text As String
    Public Bounds As Rectangle
End Class

''' <summary>
''' Form1 opened as the program opens it, with an operator that answers each message box with
''' Reply (after the box has been up for one round) and closes each help dialog.
''' </summary>
Friend Class MainWindow
    Implements IDisposable

    Public ReadOnly Form As Global.F0443.Form1
    Public ReadOnly Boxes As New List(Of SeenBox)
    Public ReadOnly Dialogs As New List(Of Form)
    Public ReadOnly DialogTexts As New List(Of String)
    Public Reply As String = "OK"
    Private ReadOnly _operator As New Timer With {.Interval = 60}
    Private ReadOnly _up As New HashSet(Of Form)

    Public Sub New(Optional poll As Boolean = True)
        AddHandler _operator.Tick, AddressOf Answer
        _operator.Start()
        Form = New Global.F0443.Form1()
        Form.Show()
        Pump(300)
        If poll Then
            Me.Poll()
        End If
    End Sub

    Public Sub Poll()
        CallPrivate(Form, "tmrDutConnection_Tick", Form.tmrDutConnection, EventArgs.Empty)
        Pump(150)
    End Sub

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
            If open.GetType().Name = "MessageBoxForm" AndAlso open.Visible Then
                If _up.Add(open) Then Continue For
                Boxes.Add(New SeenBox With {.Caption = open.Text, .Bounds = open.Bounds,
                    .Text = String.Join(vbLf, open.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).
                        Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(open))))})
                Dim buttons = open.Controls.OfType(Of Button)().ToList()
                Dim choice = buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = Reply)
                If choice Is Nothing Then choice = buttons.First()
                choice.PerformClick()
            ElseIf TypeOf open Is Global.F0443.HelpDialog AndAlso open.Visible Then
                Dialogs.Add(open)
                DialogTexts.Add(String.Join(vbLf, open.Controls.OfType(Of TextBox)().Select(Function(t) t.Text)) & If(open.Modal, vbLf & "(modal)", ""))
                open.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _operator.Dispose()
        Form.Dispose()
    End Sub

End Class
