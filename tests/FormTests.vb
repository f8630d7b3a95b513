''' <summary>
''' Each thing the form does, tried through frmMain against the receiver stand-in.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new FormTests for every test, so each test gets its own form and receiver
    ''' processes; ui must be initialised before f, which reads its Form.
    ''' </summary>
    Dim ui As New Ui
    Dim f As ESM.frmMain = ui.Form

    <Fact>
    Public Sub TheProgramStarts()
        Assert.Equal(New Drawing.Size(931, 626), f.PictureBox1.Image.Size)
        Assert.Equal("Connect", f.btnRun.Text)
        Assert.True(f.rbE2.Checked)
    End Sub

    <Fact>
    Public Sub Enigma2MetersEachReadingUnderTheInvariantCulture()
        ' Pinning the culture keeps the decimal point in expected texts such as "12.34 dB" the
        ' same whatever the machine's culture is.
        Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.InvariantCulture
        ui.StartReceiver()
        ui.Connect()
        ' The bar takes the dB value rounded to a whole number: 12.34 gives 12 here and 9.50 gives
        ' 10 below.
        Assert.Equal("12.34 dB", f.lbdB.Text) : Assert.Equal(12, f.pbDB.Value)
        Assert.Equal("SNR  75 %", f.lbSNR.Text) : Assert.Equal(75, f.pbSNR.Value)
        Assert.Equal("AGC  88 %", f.lbAGC.Text) : Assert.Equal(88, f.pbAGC.Value)
        Assert.Equal("BER  0", f.lbBER.Text)
        Assert.Equal("Das Erste HD", f.lbServiceName.Text)
        Assert.True(f.lbStatus2.Visible) : Assert.Equal("Connected to 127.0.0.1", f.lbStatus2.Text)
        ' Every /web/signal request moves the receiver on to its next reading line, so a later
        ' poll by the form brings the second reading's values.
        ui.WaitFor(Function() f.lbdB.Text = "9.50 dB")
        Assert.Equal(10, f.pbDB.Value) : Assert.Equal("BER  15", f.lbBER.Text) : Assert.Equal(15, f.pbBER.Value)
        Assert.Equal("Disconnect", f.btnRun.Text)
    End Sub

    <Fact>
    Public Sub ASecondClickDisconnects()
        ui.StartReceiver()
        ui.Connect()
        f.btnRun.PerformClick()
        ui.WaitFor(Function() f.lbStatus3.Text = "Disconnected...")
        ' Or and And evaluate every operand, so every panel must be hidden and every settings
        ' control enabled again.
        Assert.False(f.paneldB.Visible Or f.panelSNR.Visible Or f.panelAGC.Visible Or f.panelBER.Visible Or f.panelServiceName.Visible)
        Assert.True(f.txtAddress.Enabled And f.txtHTTP.Enabled And f.rbE1.Enabled)
        Assert.Equal("Connect", f.btnRun.Text)
    End Sub

    <Fact>
    Public Sub Enigma1ShowsTheCurrentTransponderAgainAfterAReconnect()
        ui.StartReceiver()
        f.rbE1.PerformClick()
        ui.Connect()
        ' The list follows the satellite lines of receiver.txt in order; the selection and the
        ' shown transponder come from current=1|1, the second satellite's second transponder.
        Assert.Equal({"Astra-19.2E", "Hotbird-13.0E", "Eutelsat-16E"}, f.lbSateliti.Items.Cast(Of String))
        Assert.Equal(1, f.lbSateliti.SelectedIndex) : Assert.Equal("11623V", f.lbKanali.Text)
        Assert.Equal("SNR 47 %", f.lbSNR.Text) : Assert.Equal(58, f.pbAGC.Value) : Assert.Equal("BER  3400", f.lbBER.Text)
        Assert.True(f.ceLock.Checked And f.ceSYNC.Checked)
        f.btnRun.PerformClick()
        ui.WaitFor(Function() f.btnRun.Text = "Connect")
        ' Reconnecting must reload the list without doubling it and restore the same selection.
        ui.Connect()
        Assert.Equal(3, f.lbSateliti.Items.Count) : Assert.Equal(1, f.lbSateliti.SelectedIndex)
        For i = 0 To 2
            f.lbSateliti.SelectedIndex = i
            ' Selecting each satellite fills the transponder list with only its own transponders:
            ' 3, 2 and 2 of them.
            Assert.Equal({3, 2, 2}(i), f.lbKanali.Items.Count)
        Next
    End Sub

    <Fact>
    Public Sub TuneMetersTheChosenTransponder()
        ui.StartReceiver()
        f.rbE1.PerformClick()
        ui.Connect()
        f.lbSateliti.SelectedIndex = 0
        Assert.Equal(3, f.lbKanali.Items.Count)
        f.lbKanali.SelectedIndex = 1
        ' The selected value is the transponder's reference, the second field of its data line,
        ' which the receiver's satFinder page matches against the query.
        Assert.Equal("1:0:1:6dca:44d:1:c00000:0:0:0:", f.lbKanali.SelectedValue)
        f.btnRunSelected.PerformClick()
        ' The new values arrive after the click returns, so the test waits for the chosen
        ' transponder's BER.
        ui.WaitFor(Function() f.lbBER.Text = "BER  1200")
        Assert.Equal("SNR 54 %", f.lbSNR.Text) : Assert.Equal(61, f.pbAGC.Value)
        Assert.True(f.ceLock.Checked) : Assert.False(f.ceSYNC.Checked)
    End Sub

    <Fact>
    Public Sub SettingsAreCheckedBeforeConnecting()
        Dim port As Integer = ui.StartReceiver()
        f.txtAddress.Text = ""
        ' Messages ends each box's text with a line feed, so a single box gives its text plus
        ' vbLf.
        Assert.Equal("Invalid Address!" & vbLf, ui.Messages(AddressOf f.btnRun.PerformClick))
        f.txtAddress.Text = "127.0.0.1"
        f.txtHTTP.Text = "port"
        Assert.Equal("Invalid HTTP Port!" & vbLf, ui.Messages(AddressOf f.btnRun.PerformClick))
        ' The Integer port is turned into text implicitly.
        f.txtHTTP.Text = port
        f.ceUsePassword.Checked = False
        f.rbE1.PerformClick()
        ' Choosing Enigma 1 forces password use on and locks the checkbox.
        Assert.True(f.ceUsePassword.Checked) : Assert.False(f.ceUsePassword.Enabled)
        ui.Connect()
    End Sub

    <Fact>
    Public Sub AWrongPasswordIsRefused()
        ui.StartReceiver()
        f.txtPassword.Text = "wrong"
        f.btnRun.PerformClick()
        ' With Enigma 2, a refused login only ends in the disconnected status, while Enigma 1
        ' below shows an error box.
        ui.WaitFor(Function() f.lbStatus3.Text = "Disconnected...")
        Assert.True(f.lbStatus3.Visible) : Assert.Equal("Connect", f.btnRun.Text) : Assert.True(f.txtAddress.Enabled)
        f.rbE1.PerformClick()
        Assert.StartsWith("Error connecting!", ui.Messages(AddressOf f.btnRun.PerformClick))
    End Sub

    <Fact>
    Public Sub AFailedTransponderLoadLeavesConnectWorking()
        ' current=7|0 names a satellite index beyond the three in the file, so the transponder
        ' load fails with a message; a second receiver with the normal data must then connect as
        ' usual.
        ui.StartReceiver(IO.File.ReadAllText("receiver.txt").Replace("current=1|1", "current=7|0"))
        f.rbE1.PerformClick()
        Assert.Equal("Error getting transponder data!" & vbLf, ui.Messages(AddressOf f.btnRun.PerformClick))
        ui.StartReceiver()
        ui.Connect()
        Assert.Equal(3, f.lbSateliti.Items.Count) : Assert.Equal("11623V", f.lbKanali.Text)
    End Sub

    <Fact>
    Public Sub TheVersionLinkShowsTheCopyright()
        ' OnClick is protected, so reflection raises the label's click without a mouse event.
        Dim onClick = GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Assert.StartsWith("(c) by ", ui.Messages(Sub() onClick.Invoke(f.lbVerzija, {EventArgs.Empty})))
    End Sub

    ''' <summary>
    ''' Closes the form and kills every receiver process this test started.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ui.Dispose()
    End Sub
End Class
