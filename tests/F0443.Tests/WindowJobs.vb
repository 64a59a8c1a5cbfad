''' <summary>
''' One test a job of the main window, driven through Form1's controls and handlers, with what
''' reached the stand-in board's pins.
''' </summary>
Public Class WindowJobs

    Private Const URL As String = "http://www.exampledevices.example"

    <Fact>
    Public Sub StartOpensTheMainWindowFilledAndPolling()
        PlugBoards(1)
        Dim app = Global.F0443.My.MyProject.Application
        CallPrivate(app, "OnCreateMainForm")
        ' Calling OnCreateMainForm through reflection and then reading the non-public MainForm
        ' property checks which form the application starts, without running its message loop. The
        ' form is disposed right away, so the window that the rest of the test inspects is the
        ' separate MainWindow built below.
        Dim mainForm = CType(app.GetType().GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(app), Form)
        Assert.IsType(Of Global.F0443.Form1)(mainForm)
        mainForm.Dispose()

        ' With poll:=False the test still expects tmrDutConnection to be enabled with a 2500 ms
        ' interval. So the form's own set-up starts the polling timer, whatever MainWindow does.
        Using window As New MainWindow(poll:=False)
            Dim f = window.Form
            Assert.NotNull(f.Icon)
            Assert.NotNull(f.pbCompanyLogo.Image)
            Assert.NotNull(f.pbBlockDiagram.Image)
            Assert.Contains("RF paths", f.RichTextBox1.Text)
            Assert.Equal({"Control View", "Register View"}, f.tabMainForm.TabPages.Cast(Of TabPage).Select(Function(p) p.Text))
            Dim combos = f.tabMainForm.TabPages.Cast(Of TabPage).SelectMany(Function(p) p.Controls(0).Controls.OfType(Of ComboBox)).ToList()
            Assert.Equal(36, combos.Count)
            Dim bits = New Global.F0443.F0443().BitFields
            For Each combo In combos
                Dim parts = combo.Name.Split("_"c)
                ' Turns a combo name into its BitFields key. For example, cbAmpByp1_B splits into
                ' "cbAmpByp1" and "B", loses "cb", becomes AMPBYP1, then AMP1, then AMP1BYPASS_B.
                ' cbRegVal_AMP1_A takes its middle part "AMP1" and becomes AMP1BYPASS_A.
                Dim field = parts(parts.Length - 2).Replace("cb", "").ToUpper().Replace("AMPBYP1", "AMP1").Replace("AMP1", "AMP1BYPASS") & "_" & parts.Last()
                Assert.Equal(bits(field).DataSourceDictionary, combo.Items.Cast(Of KeyValuePair(Of Byte, String)))
            Next
            Assert.Equal(URL, f.toolStrLblWebLink.Text)
            Assert.True(f.tmrDutConnection.Enabled)
            Assert.Equal(2500, f.tmrDutConnection.Interval)
            Assert.Empty(window.Boxes)
        End Using
    End Sub

    <Fact>
    Public Sub BoardDetectionFollowsTheBoardsPluggedIn()
        Dim serials = PlugBoards(2)
        Using window As New MainWindow()
            Dim f = window.Form
            ' PlugBoards hands back the serials it plugged in. Each board then shows up as two
            ' logs named by serial plus channel letter, A and B, which Shown reads.
            Assert.Equal(serials, f.cbAdapterSerialNumbers.Items.Cast(Of String))
            Assert.Equal(0, f.cbAdapterSerialNumbers.SelectedIndex)
            Assert.Equal("USB interface board connected.", f.toolStrLblConnectionStatus.Text)
            Dim a = Shown(serials(0) & "A")
            Assert.Equal("opened", a.First())
            Assert.Contains("clock divisor=299 (100000 Hz)", a)
            ' At start-up each channel-A serial word is sent with the low pins at 00. A word here
            ' is two bytes, "0C 80" for path A and "2C 80" for path B.
            Assert.Equal({"spi out 0C 80 (low pins=00)", "spi out 2C 80 (low pins=00)"}, a.Where(Function(l) l.StartsWith("spi out")))
            Assert.Contains("opened", Shown(serials(0) & "B"))

            ' With no boards listed, a poll must close the open channel, replace the list with the
            ' single entry "None", and show no message box.
            SetBoards()
            window.Poll()
            Assert.Equal({"None"}, f.cbAdapterSerialNumbers.Items.Cast(Of String))
            Assert.Equal("Please connect USB interface board.", f.toolStrLblConnectionStatus.Text)
            Assert.Equal("closed", Shown(serials(0) & "A").Last())
            Assert.Empty(window.Boxes)

            SetBoards(serials(1))
            window.Poll()
            Assert.Equal({serials(1)}, f.cbAdapterSerialNumbers.Items.Cast(Of String))
            Assert.Equal("USB interface board connected.", f.toolStrLblConnectionStatus.Text)
            Assert.Contains("opened", Shown(serials(1) & "A"))
        End Using
    End Sub

    <Fact>
    Public Sub MissingDriverIsShownInTheWindow()
        PlugBoards(1)
        ' Clearing this variable makes the driver load fail. The failure then has to surface three
        ' ways: as one message box, as the combo entry, and as the status text.
        Environment.SetEnvironmentVariable(FTD2XX.FTDI.BOARDS_VARIABLE, Nothing)
        Using window As New MainWindow()
            window.Poll()
            Assert.StartsWith("Failed to load FTD2XX.DLL", Assert.Single(window.Boxes).Text)
            Assert.Equal({"USB Interface Drivers Not Found"}, window.Form.cbAdapterSerialNumbers.Items.Cast(Of String))
            Assert.Equal("FTDI Drivers not found.  Please click the Help menu then select Install Drivers.", window.Form.toolStrLblConnectionStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PickingABoardReopensBothChannelsConfigured()
        Dim serials = PlugBoards(2)
        Using window As New MainWindow()
            ' Mark and Shown(device, since) limit each check to the lines logged after this point,
            ' so the start-up traffic is left out.
            Dim since = Mark()
            window.Form.cbAdapterSerialNumbers.SelectedIndex = 1
            Pump(100)
            Assert.Equal({"closed"}, Shown(serials(0) & "A", since))
            Dim a = Shown(serials(1) & "A", since)
            Dim b = Shown(serials(1) & "B", since)
            Assert.Equal("opened", a.First())
            ' Only the tail of each log is compared. After reopening, channel A ends with low pins
            ' 08, while channel B drives every low and high pin to FF.
            Assert.Equal({"clock divisor=299 (100000 Hz)", "low pins=08 dir=FF", "high pins=00 dir=FF"}, a.Skip(a.Count - 3))
            Assert.Equal({"clock divisor=299 (100000 Hz)", "low pins=FF dir=FF", "high pins=FF dir=FF"}, b.Skip(b.Count - 3))
            Assert.Empty(window.Boxes)
        End Using
    End Sub

    <Fact>
    Public Sub ProtocolDrivesTheSelectLine()
        Dim serial = PlugBoards(1)(0) & "A"
        Using window As New MainWindow()
            window.Form.rbCommI3C.Checked = True
            ' Checking I3C and then SPI moves the low pins between 0C and 08. Only the 04 bit
            ' follows the protocol choice.
            Assert.Equal("low pins=0C dir=FF", Shown(serial).Last())
            window.Form.rbCommSPI.Checked = True
            Assert.Equal("low pins=08 dir=FF", Shown(serial).Last())
        End Using
    End Sub

    <Fact>
    Public Sub ChannelASerialWordFromEitherTab()
        Dim serial = PlugBoards(1)(0) & "A"
        Using window As New MainWindow()
            Dim f = window.Form
            ' Chip-address index 2 changes the first byte of the channel-A word from 0C, as seen
            ' at start-up, to 8C.
            f.cbChipAddress.SelectedIndex = 2
            Choose(f.cbRegDig_DSA2_A, 29)
            Assert.Equal("8C F4", LastSpiWord(serial))
            ' The combo on the other tab writes into the same word. Setting DSA0 to 1 turns F4
            ' into F6, so the DSA2 value of 29 chosen on the register tab is kept.
            Choose(f.cbDSA0_A, 1)
            Assert.Equal("8C F6", LastSpiWord(serial))
            Choose(f.cbRegVal_AMP1_A, 1)
            Assert.Equal("spi out 8C F7 (low pins=00)", Shown(serial).Last(Function(l) l.StartsWith("spi out")))
        End Using
    End Sub

    <Fact>
    Public Sub ChannelBSerialWordTakesPathOne()
        Dim serial = PlugBoards(1)(0) & "A"
        Using window As New MainWindow()
            Dim f = window.Form
            f.cbChipAddress.SelectedIndex = 2
            ' On channel B the word starts with AC rather than 8C. cbAmpByp1_B feeds the same word
            ' as the register-tab combo, moving F6 to F7.
            Choose(f.cbDSA2_B, 29)
            Choose(f.cbRegDig_DSA0_B, 1)
            Assert.Equal("AC F6", LastSpiWord(serial))
            Choose(f.cbAmpByp1_B, 1)
            Assert.Equal("AC F7", LastSpiWord(serial))
        End Using
    End Sub

    <Fact>
    Public Sub ParallelFieldsSetTheirPortCPinsOnly()
        Dim serial = PlugBoards(1)(0) & "A"
        Using window As New MainWindow()
            Dim f = window.Form
            ' Each step adds or changes bits in the high (port C) pins. Standby_A is 01, Standby_B
            ' 02, DSA1_A 04 and DSA1_B 08. DSA3_A takes bits 30, so value 3 gives 3F. DSA3_B takes
            ' bits C0, so value 2 gives BF. Changing DSA3_A to 1 clears 20 (9F), DSA3_B at 1 gives
            ' 5F, and Standby_A at 0 clears 01 (5E).
            Choose(f.cbStandby_A, 1)
            Assert.Equal("01", LastHighPins(serial))
            Choose(f.cbRegVal_Standby_B, 1)
            Assert.Equal("03", LastHighPins(serial))
            Choose(f.cbDSA1_A, 1)
            Assert.Equal("07", LastHighPins(serial))
            Choose(f.cbRegDig_DSA1_B, 1)
            Assert.Equal("0F", LastHighPins(serial))
            Choose(f.cbDSA3_A, 3)
            Assert.Equal("3F", LastHighPins(serial))
            Choose(f.cbDSA3_B, 2)
            Assert.Equal("BF", LastHighPins(serial))
            Choose(f.cbDSA3_A, 1)
            Assert.Equal("9F", LastHighPins(serial))
            Choose(f.cbDSA3_B, 1)
            Assert.Equal("5F", LastHighPins(serial))
            Choose(f.cbStandby_A, 0)
            Assert.Equal("5E", LastHighPins(serial))
            Assert.Empty(window.Boxes)
        End Using
    End Sub

    ''' <summary>
    ''' The GPIO (high) and serial word (spi) writes that reached a device, in order.
    ''' </summary>
    Private Shared Function Writes(device As String, since As Integer) As String
        ' Keeps only the first word of each log line. "high pins=02 dir=FF" becomes "high", so the
        ' order of GPIO writes against serial traffic can be compared as one string.
        Return String.Join(" ", Shown(device, since).Select(Function(l) l.Split(" "c)(0)).
            Where(Function(k) k = "high" OrElse k = "spi"))
    End Function

    <Fact>
    Public Sub UpdateAllWritesEveryValueInOrder()
        Dim serial = PlugBoards(1)(0) & "A"
        Using window As New MainWindow()
            Dim f = window.Form
            Choose(f.cbDSA2_A, 3)
            Choose(f.cbStandby_B, 1)
            Dim since = Mark()
            f.btnUpdateAll.PerformClick()
            Dim lines = Shown(serial, since)
            Assert.Equal("low pins=08 dir=FF", lines.First())
            ' Update All must send six GPIO writes before any serial traffic. Only two of the spi
            ' lines are "spi out" words: DSA2_A at 3 gives 0C 8C on path A, and path B stays at 2C
            ' 80.
            Assert.Equal("high high high high high high spi spi spi spi", Writes(serial, since))
            Assert.Equal({"spi out 0C 8C (low pins=00)", "spi out 2C 80 (low pins=00)"}, lines.Where(Function(l) l.StartsWith("spi out")))
            ' Standby_B at 1 is the only parallel field changed, so every high write carries 02.
            Assert.All(lines.Where(Function(l) l.StartsWith("high")), Sub(l) Assert.Equal("high pins=02 dir=FF", l))
        End Using
    End Sub

    <Fact>
    Public Sub SetDefaultsRestoresEveryFieldThenWritesOnce()
        Dim serial = PlugBoards(1)(0) & "A"
        Using window As New MainWindow()
            Dim f = window.Form
            Dim bits = New Global.F0443.F0443().BitFields
            Choose(f.cbDSA2_A, 17)
            Choose(f.cbDSA3_B, 2)
            Choose(f.cbRegVal_AMP1_B, 1)
            Choose(f.cbStandby_A, 1)
            Dim since = Mark()
            f.btnSetDefaults.PerformClick()
            For Each name In {"DSA0_A", "DSA1_A", "DSA2_A", "DSA3_A", "AMP1_A", "Standby_A", "DSA0_B", "DSA1_B", "DSA2_B", "DSA3_B", "AMP1_B", "Standby_B"}
                ' Designer controls declared WithEvents are properties in VB, so the combo is
                ' fetched by property name. Standby_A maps to the field STANDBY_A, and AMP1_B maps
                ' to AMP1BYPASS_B.
                Dim combo = CType(f.GetType().GetProperty("cbRegDig_" & name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), ComboBox)
                Dim field = name.Replace("AMP1", "AMP1BYPASS").ToUpper()
                Assert.Equal(bits(field).DefaultValue, CType(combo.SelectedItem, KeyValuePair(Of Byte, String)).Key)
            Next
            Assert.Equal("high high high high high high spi spi spi spi", Writes(serial, since))
            ' After defaults, the high pins go back to 00 and the path-B word is the same 2C 80
            ' sent at start-up.
            Assert.Equal("00", LastHighPins(serial))
            Assert.Equal("2C 80", LastSpiWord(serial))
        End Using
    End Sub

    <Fact>
    Public Sub BoardClosesFiveSecondsAfterLastAccessAndReopensOnWrite()
        Dim serial = PlugBoards(1)(0) & "A"
        Using window As New MainWindow()
            Dim f = window.Form
            Choose(f.cbDSA2_A, 1)
            Dim since = Mark()
            ' At 4000 ms no close may have happened yet. The loop then waits up to 3000 ms more
            ' for the first line, which must be the close alone, around the five-second mark.
            Pump(4000)
            Assert.DoesNotContain("closed", Shown(serial, since))
            Dim watch = Diagnostics.Stopwatch.StartNew()
            While Shown(serial, since).Count = 0 AndAlso watch.ElapsedMilliseconds < 3000
                Pump(50)
            End While
            Assert.Equal({"closed"}, Shown(serial, since))
            Assert.False(f.tmrAutoClose.Enabled)
            Choose(f.cbDSA2_A, 2)
            Dim lines = Shown(serial, since)
            ' lines(0) is the earlier "closed", so the reopen triggered by the next write must be
            ' the second line. The write also restarts tmrAutoClose.
            Assert.Equal("opened", lines(1))
            Assert.Equal("spi out 0C 88 (low pins=00)", lines.Last(Function(l) l.StartsWith("spi out")))
            Assert.True(f.tmrAutoClose.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsProductVersionAndUrlCentred()
        PlugBoards(1)
        Using window As New MainWindow()
            window.Form.AboutToolStripMenuItem.PerformClick()
            Dim box = window.Boxes.Single()
            Assert.Contains("F0443 Evaluation Software", box.Text)
            Assert.Contains("Version 1.0.0" & vbCrLf, box.Text)
            Assert.Contains(URL, box.Text)
            Dim centre = New Point(box.Bounds.Left + box.Bounds.Width \ 2, box.Bounds.Top + box.Bounds.Height \ 2)
            Dim formCentre = New Point(window.Form.Left + window.Form.Width \ 2, window.Form.Top + window.Form.Height \ 2)
            ' Integer halving of odd widths and heights can put the two centres one pixel apart,
            ' so a one-pixel range is allowed.
            Assert.InRange(centre.X, formCentre.X - 1, formCentre.X + 1)
            Assert.InRange(centre.Y, formCentre.Y - 1, formCentre.Y + 1)
        End Using
    End Sub

    <Fact>
    Public Sub HelpDialogsOpenModal()
        PlugBoards(1)
        Using window As New MainWindow()
            window.Form.InstallIODriversToolStripMenuItem.PerformClick()
            window.Form.EVBConnectionsToolStripMenuItem.PerformClick()
            ' Dialogs and DialogTexts are in click order: the driver help first, then the
            ' connection help.
            Assert.IsType(Of Global.F0443.frmFtdiDriverHelp)(window.Dialogs(0))
            Assert.Contains("D2XX", window.DialogTexts(0))
            Assert.Contains("http://www.ftdichip.com/Drivers/D2XX.htm", window.DialogTexts(0))
            Assert.IsType(Of Global.F0443.f0443ConnectionHelp)(window.Dialogs(1))
            For Each signal In {"SCLK", "MOSI", "SPI/I3C select", "CS0", "STBY_A", "STBY_B", "DSA1_A", "DSA1_B", "DSA3_A", "DSA3_B"}
                Assert.Contains(signal, window.DialogTexts(1))
            Next
            Assert.All(window.DialogTexts, Sub(t) Assert.EndsWith("(modal)", t))
        End Using
    End Sub

    <Fact>
    Public Sub ExitAsksAndNoKeepsTheWindow()
        PlugBoards(1)
        Using window As New MainWindow()
            ' A "No" reply must turn down both the menu exit and the form's own Close. That leaves
            ' two Exit Confirmation boxes and a visible form. The later "Yes" adds a third box and
            ' hides the form.
            window.Reply = "No"
            window.Form.ExitToolStripMenuItem.PerformClick()
            window.Form.Close()
            Pump(100)
            Assert.Equal({"Exit Confirmation", "Exit Confirmation"}, window.Boxes.Select(Function(b) b.Caption))
            Assert.True(window.Form.Visible)
            window.Reply = "Yes"
            window.Form.Close()
            Pump(100)
            Assert.Equal(3, window.Boxes.Count)
            Assert.False(window.Form.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' Mono hands a URL to the system by looking it up on PATH as a program first, so a script at
    ''' PATH-folder/http:/host catches what the program opens.
    ''' </summary>
    <Fact>
    Public Sub WebLinkIsHandedToTheSystemAndAFailureIgnored()
        PlugBoards(1)
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "opener" & Guid.NewGuid().ToString("N"))
        Dim opener = folder & "/" & URL.Replace("//", "/")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(opener))
        IO.File.WriteAllText(opener, "#!/bin/sh" & vbLf & "echo ""$0"" > """ & folder & "/opened""" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & opener).WaitForExit()
        Dim path = Environment.GetEnvironmentVariable("PATH")
        ' The temp folder is put first on PATH so the lookup finds the script. The Finally block
        ' restores PATH even when an assertion fails.
        Environment.SetEnvironmentVariable("PATH", folder & IO.Path.PathSeparator & path)
        Try
            Using window As New MainWindow()
                window.Form.toolStrLblWebLink.PerformClick()
                Dim result = IO.Path.Combine(folder, "opened")
                Dim watch = Diagnostics.Stopwatch.StartNew()
                ' The handoff is asynchronous, so messages are pumped for up to five seconds until
                ' the result file shows up.
                While Not IO.File.Exists(result) AndAlso watch.ElapsedMilliseconds < 5000
                    Pump(50)
                End While
                Assert.EndsWith(URL, IO.File.ReadAllText(result).Trim())
                IO.File.Delete(opener)
                ' With the script deleted, the logo's click handler is invoked directly. The
                ' failed open must not raise any message box.
                CallPrivate(window.Form, "pbCompanyLogo_Click", window.Form.pbCompanyLogo, EventArgs.Empty)
                Assert.Empty(window.Boxes)
            End Using
        Finally
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
    End Sub

End Class
