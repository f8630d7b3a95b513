''' <summary>
''' Polls a satellite receiver's web interface and shows its signal readings as progress bars,
''' labels and spoken digits. btnRun_Click validates the settings and builds the base URL. When
''' Enigma2 is set it starts the timer at once. Otherwise E1Dohvatipostavke sends a wakeup request
''' and webZahtjevTransponder scrapes the page's bouquet and channel arrays into ds and the two list
''' boxes before it starts the timer. Each tick runs one ProvjeriSignal, which re-arms the timer
''' only after a good reading; any failure sets Odustani and calls ResetControls. Odustani is the
''' shared stop flag that the Run button toggles. E1Controls, E2Controls and ResetControls switch
''' the panel layout, and SetLabel shows one of three status labels.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Base URL that btnRun_Click builds and that every command path is appended to. Each branch of
    ''' that builder leaves it ending in "/".
    ''' </summary>
    Dim dreambox As String
    Dim username As String
    Dim password As String
    Dim Port As Integer
    ''' <summary>
    ''' Shared by all request methods, and each call overwrites it. Only the local response and
    ''' stream objects are closed after use.
    ''' </summary>
    Dim request As System.Net.HttpWebRequest
    ''' <summary>
    ''' Read only by the XML overload of webZahtjev and by the credential-field layout. The scraping
    ''' requests always send username and password.
    ''' </summary>
    Dim UsePassword As Boolean
    Dim dsPostavke As New DataSet
    ''' <summary>
    ''' Full URL of the XML signal page, built from dreambox in btnRun_Click.
    ''' </summary>
    Dim cmdSignal As String
    Dim cmdServiceName As String
    ''' <summary>
    ''' SNR value spoken last. VoiceSignal compares the new value against it to detect a change
    ''' between zero and non-zero.
    ''' </summary>
    Dim SignalStrength As Integer
    ''' <summary>
    ''' Copied from rbE2 in rbE2_CheckedChanged. It selects the XML polling path or the HTML
    ''' scraping path, and the matching layout.
    ''' </summary>
    Dim Enigma2 As Boolean
    ''' <summary>
    ''' Set by each poll. E1Controls and E2Controls use it to choose between the connected and the
    ''' idle layout.
    ''' </summary>
    Dim Connected As Boolean

    'Stanice
    Dim ds As New DataSet
    ''' <summary>
    ''' Channel-page URL, built from dreambox in E1Dohvatipostavke.
    ''' </summary>
    Dim cmdGetTransponders As String
    ''' <summary>
    ''' Stays True until the first successful channel load. While it is True, webZahtjevTransponder
    ''' reads the receiver's current bouquet and channel and preselects them.
    ''' </summary>
    Dim Prvi As Boolean = True
    Dim currentBouquet As String
    Dim currentChannel As String
    ''' <summary>
    ''' Relative path appended to dreambox. The reply to this request is read and discarded.
    ''' </summary>
    Dim cmdWakeup As String = "cgi-bin/admin?command=wakeup&requester=webif"
    ''' <summary>
    ''' Query string for the satFinder page. It holds the Referenca value of the selected channel
    ''' row and is read again on every scraping poll.
    ''' </summary>
    Dim Transponder As String

    ''' <summary>
    ''' The path is built from the process's current working directory, not the executable's folder.
    ''' Starting the program from another directory changes which files are used.
    ''' </summary>
    Private sound0 As Sound = New Sound(System.IO.Directory.GetCurrentDirectory & "\Sounds\0.wav")
    Private sound1 As Sound = New Sound(System.IO.Directory.GetCurrentDirectory & "\Sounds\1.wav")
    Private sound2 As Sound = New Sound(System.IO.Directory.GetCurrentDirectory & "\Sounds\2.wav")
    Private sound3 As Sound = New Sound(System.IO.Directory.GetCurrentDirectory & "\Sounds\3.wav")
    Private sound4 As Sound = New Sound(System.IO.Directory.GetCurrentDirectory & "\Sounds\4.wav")
    Private sound5 As Sound = New Sound(System.IO.Directory.GetCurrentDirectory & "\Sounds\5.wav")
    Private sound6 As Sound = New Sound(System.IO.Directory.GetCurrentDirectory & "\Sounds\6.wav")
    Private sound7 As Sound = New Sound(System.IO.Directory.GetCurrentDirectory & "\Sounds\7.wav")
    Private sound8 As Sound = New Sound(System.IO.Directory.GetCurrentDirectory & "\Sounds\8.wav")
    Private sound9 As Sound = New Sound(System.IO.Directory.GetCurrentDirectory & "\Sounds\9.wav")
    ''' <summary>
    ''' Played when the lock state flips and when SNR moves between zero and non-zero.
    ''' </summary>
    Private soundbeep As Sound = New Sound(System.IO.Directory.GetCurrentDirectory & "\Sounds\beep.wav")

    ''' <summary>
    ''' True means stopped. It starts True, so the first Run click flips it to False and starts a
    ''' session.
    ''' </summary>
    Dim Odustani As Boolean = True

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' The timer is disabled before the poll so that no second tick can fire while the request and
    ''' DoEvents run. ProvjeriSignal turns it back on only after a successful reading.
    ''' </summary>
    Private Sub timerProvjeraSignala_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timerProvjeraSignala.Tick
        timerProvjeraSignala.Enabled = False
        ProvjeriSignal()
    End Sub

    ''' <summary>
    ''' Runs one poll cycle on the UI thread. A Disconnect click only sets Odustani, and the session
    ''' ends here on the next tick.
    ''' </summary>
    Private Sub ProvjeriSignal()
        If Odustani = True Then
            Connected = False
            timerProvjeraSignala.Enabled = False
            Call ResetControls()
            Exit Sub
        End If
        If Enigma2 Then
            ' This local DataSet hides the field ds, so the channel tables stay untouched during
            ' Enigma2 polling.
            Dim ds As New DataSet
            Try
                ' On a failed fetch the reading panels are hidden and the settings panel is shown,
                ' then the session ends.
                If Not webZahtjev(cmdSignal, ds) Then
                    panelAGC.Visible = False
                    panelBER.Visible = False
                    paneldB.Visible = False
                    panelSNR.Visible = False
                    panelServiceName.Visible = False
                    timerProvjeraSignala.Enabled = False
                    panelPostavke.Visible = True
                    Call SetLabel(3, "Unable to read value!")
                    Connected = False
                    Call ResetControls()
                    Odustani = True
                    Exit Sub
                Else
                    Connected = True
                    Call SetLabel(2, "Connected to " & txtAddress.Text)
                End If
                ' The readings are taken from the first row of the first table that ReadXml
                ' inferred. Line feeds are stripped because the element text can carry them.
                lbdB.Text = ds.Tables(0).Rows(0).Item("e2snrdb").ToString.Replace(vbLf, "")
                ' pbDB's Maximum is 15. A value outside 0 to 15 throws, which lands in the Catch
                ' below and ends the session. Val always reads "." as the decimal point, so the
                ' readings parse the same under any culture.
                pbDB.Value = CInt(Val(lbdB.Text.Replace("dB", "").Replace(" ", "")))
                lbSNR.Text = "SNR  " & ds.Tables(0).Rows(0).Item("e2snr").ToString.Replace(vbLf, "")
                ' The "%" sign and spaces are removed before Val. For example, "68 %" becomes
                ' "68", so both the value and the bar are 68.
                pbSNR.Value = CInt(Val(ds.Tables(0).Rows(0).Item("e2snr").ToString.Replace(vbLf, "").Replace("%", "").Replace(" ", "")))
                lbAGC.Text = "AGC  " & ds.Tables(0).Rows(0).Item("e2acg").ToString.Replace(vbLf, "")
                pbAGC.Value = CInt(Val(ds.Tables(0).Rows(0).Item("e2acg").ToString.Replace(vbLf, "").Replace("%", "").Replace(" ", "")))
                lbBER.Text = "BER  " & ds.Tables(0).Rows(0).Item("e2ber").ToString.Replace(vbLf, "")
                ' Unlike the other readings, BER goes through CInt without Val. Text that is not a
                ' whole number throws and ends the session through the Catch.
                pbBER.Value = CInt(ds.Tables(0).Rows(0).Item("e2ber").ToString.Replace(vbLf, "").Replace(" ", ""))
                ' No beep flag is passed here, so in this mode only a change between zero and
                ' non-zero triggers the beep.
                VoiceSignal(pbSNR.Value)
                Call E2Controls()
                ' Repaints the form and handles pending input, such as a Disconnect click, before
                ' the next tick.
                Me.Update() : System.Windows.Forms.Application.DoEvents()
            Catch ex As Exception
                Call SetLabel(3, "Error parsing data!")
                Connected = False
                Odustani = True
                Call ResetControls()
                Exit Sub
            End Try
            ' Reached only when every step above succeeded. Any error path exits first and leaves
            ' the timer off.
            timerProvjeraSignala.Enabled = True
        Else
            Dim snr, agc, ber As Integer
            Dim lock, sync, Beep As Boolean
            Try
                ' Calls the scraping overload. It fills the five ByRef values and returns False if
                ' any marker or number could not be read.
                If Not webZahtjev(snr, agc, ber, lock, sync) Then
                    Call SetLabel(3, "Unable to read value!")
                    Connected = False
                    Call ResetControls()
                    Odustani = True
                    Exit Sub
                Else
                    Connected = True
                    Call SetLabel(2, "Connected to " & txtAddress.Text)
                End If
                lbSNR.Text = "SNR " & snr & " %"
                pbSNR.Value = snr
                lbAGC.Text = "AGC  " & agc & " %"
                pbAGC.Value = agc
                lbBER.Text = "BER  " & ber
                ' A BER value outside the bar's range is clamped to Maximum instead of ending the
                ' session. SNR and AGC values outside the range still throw into the outer Catch.
                Try
                    pbBER.Value = ber
                Catch ex As Exception
                    pbBER.Value = pbBER.Maximum
                End Try
                ' Beeps only when the lock state differs from the checkbox's previous value, which
                ' happens both when lock is gained and when it is lost.
                If ceLock.Checked <> lock Then
                    Beep = True
                End If
                ceLock.Checked = lock
                ceSYNC.Checked = sync
                Call VoiceSignal(snr, Beep)
                Call E1Controls()
                Me.Update() : System.Windows.Forms.Application.DoEvents()
            Catch ex As Exception
                Call SetLabel(3, "Error parsing data!")
                Connected = False
                Call ResetControls()
                Odustani = True
                Exit Sub
            End Try
            timerProvjeraSignala.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Speaks each decimal digit of Signal in turn with a 300 ms gap, so 68 plays the "6" clip,
    ''' waits, then plays "8". Thread.Sleep blocks the UI thread for the whole sequence. Every
    ''' exception is swallowed so that a sound or fetch error never stops polling.
    ''' </summary>
    Private Sub VoiceSignal(ByVal Signal As Decimal, Optional ByVal Beep As Boolean = False)
        Try
            If Beep Then
                soundbeep.Play()
                System.Threading.Thread.Sleep(200)
            End If
            ' A change from zero to non-zero or back refreshes the service name and beeps. For
            ' example, a reading of 0 after 45 qualifies, while 40 after 45 does not.
            If (SignalStrength = 0 And Signal > 0) Or (SignalStrength > 0 And Signal = 0) Then
                Dim ds As New DataSet
                ' Uses the XML overload, so the result follows UsePassword. The URL is set in both
                ' modes, but its panel is shown only in Enigma2 mode.
                If Not webZahtjev(cmdServiceName, ds) Then
                    lbServiceName.Text = ""
                Else
                    Try
                        ' The service name is read from the second column of the first row of the
                        ' second table. "N/A" is shown as an empty label.
                        If ds.Tables(1).Rows(0).Item(1).ToString = "N/A" Then
                            lbServiceName.Text = ""
                        Else
                            lbServiceName.Text = ds.Tables(1).Rows(0).Item(1).ToString
                        End If
                    Catch ex As Exception
                        lbServiceName.Text = ""
                    End Try
                End If
                soundbeep.Play()
            End If
            ' Stored before the digits are spoken, so the next call compares against this value.
            SignalStrength = CInt(Signal)
            For x = 0 To Signal.ToString.Length - 1
                Dim c As String
                c = CInt(Signal.ToString.Substring(x, 1))
                If x > 0 Then
                    System.Threading.Thread.Sleep(300)
                End If
                Select Case c
                    Case 0 : sound0.Play()
                    Case 1 : sound1.Play()
                    Case 2 : sound2.Play()
                    Case 3 : sound3.Play()
                    Case 4 : sound4.Play()
                    Case 5 : sound5.Play()
                    Case 6 : sound6.Play()
                    Case 7 : sound7.Play()
                    Case 8 : sound8.Play()
                    Case 9 : sound9.Play()
                End Select
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub lbVerzija_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbVerzija.Click
        MsgBox("(c) by Quarorio" & vbNewLine & "All rights reserved.", MsgBoxStyle.OkOnly, "Enigma Signal Finder")
    End Sub

    ''' <summary>
    ''' Fetches an XML page and loads it into the caller's DataSet. It returns True on success. Any
    ''' network or parse error empties ds and returns False, the Function default.
    ''' </summary>
    Private Function webZahtjev(ByVal link As String, ByRef ds As DataSet) As Boolean
        Try
            ' The DataSet is emptied up front so that callers never read tables from an earlier
            ' response.
            ds.Tables.Clear()
            ds.Clear()
            ds.AcceptChanges()
            request = DirectCast(System.Net.WebRequest.Create(link), System.Net.HttpWebRequest)
            If UsePassword Then
                request.Credentials = New System.Net.NetworkCredential(username, password)
            Else
                request.Credentials = System.Net.CredentialCache.DefaultCredentials
            End If
            Dim response As System.Net.HttpWebResponse = DirectCast(request.GetResponse, System.Net.HttpWebResponse)
            Dim stream As System.IO.Stream = response.GetResponseStream()
            Dim streamReader As New System.IO.StreamReader(stream)
            Dim s As String = streamReader.ReadToEnd()
            streamReader.Close()
            stream.Close()
            response.Close()
            ' Wraps everything after the "?>" of the XML declaration in a ROOT element, so ReadXml
            ' sees one root. Without "?>", IndexOf gives -1, the split falls after the first
            ' character, the text does not parse, and the call returns False.
            s = s.Substring(0, s.IndexOf("?>") + 2) & vbNewLine & "<ROOT>" & vbNewLine & s.Substring(s.IndexOf("?>") + 2) & vbNewLine & "</ROOT>"
            s = s.Replace(vbTab, "")
            Dim sr As New System.IO.StringReader(s)
            Try
                Dim xmlSettings As New System.Xml.XmlReaderSettings
                ' DTDs are skipped and there is no resolver, so ReadXml fetches no external
                ' resources while it parses.
                xmlSettings.DtdProcessing = System.Xml.DtdProcessing.Ignore
                xmlSettings.XmlResolver = Nothing
                ds.ReadXml(System.Xml.XmlReader.Create(sr, xmlSettings))
            Catch ex As Exception
                ' A body that does not parse leaves ds empty and the call returns False.
                ds.Tables.Clear()
                ds.Clear()
                ds.AcceptChanges()
                Exit Function
            End Try

        Catch ex As Exception
            ' Request, HTTP status and stream errors end here with ds empty and a False result.
            ds.Tables.Clear()
            ds.Clear()
            ds.AcceptChanges()
            Exit Function
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Odustani is toggled first. When it becomes True the handler returns, and ProvjeriSignal ends
    ''' the session on its next tick. Each failed check sets Odustani back to True, so the next
    ''' click tries again.
    ''' </summary>
    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click
        Odustani = Not Odustani
        If Odustani Then
            Exit Sub
        End If
        ' Any address text shorter than 7 characters is rejected.
        If txtAddress.Text.Length < 7 Then
            MsgBox("Invalid Address!", MsgBoxStyle.Critical, "Error") : txtAddress.SelectAll() : txtAddress.Focus()
            Odustani = True
            Exit Sub
        End If
        If txtUsername.Text.Length < 1 Then
            MsgBox("Invalid Username!", MsgBoxStyle.Critical, "Error") : txtUsername.SelectAll() : txtUsername.Focus()
            Odustani = True
            Exit Sub
        End If
        ' A password is required only when the password checkbox is checked.
        If txtPassword.Text.Length < 1 And ceUsePassword.Checked Then
            MsgBox("Invalid Password!", MsgBoxStyle.Critical, "Error") : txtPassword.SelectAll() : txtPassword.Focus()
            Odustani = True
            Exit Sub
        End If
        If txtHTTP.Text.Length < 1 Then
            MsgBox("Invalid HTTP Port!", MsgBoxStyle.Critical, "Error") : txtHTTP.SelectAll() : txtHTTP.Focus()
            Odustani = True
            Exit Sub
        End If
        If Not IsNumeric(txtHTTP.Text) Then
            MsgBox("Invalid HTTP Port!", MsgBoxStyle.Critical, "Error") : txtHTTP.SelectAll() : txtHTTP.Focus()
            Odustani = True
            Exit Sub
        End If
        Try
            ' A port too large for Integer throws here and is reported as "Invalid settings!".
            dreambox = txtAddress.Text : Port = CInt(txtHTTP.Text)
            If dreambox.IndexOf("http://") = -1 Then
                dreambox = "http://" & dreambox
            End If
            If dreambox.LastIndexOf("/") = dreambox.Length - 1 And Port <> 80 Then
                dreambox = dreambox.Substring(0, dreambox.LastIndexOf("/"))
                dreambox = dreambox & ":" & Port & "/"
            ElseIf dreambox.LastIndexOf("/") <> dreambox.Length - 1 And Port <> 80 Then
                dreambox = dreambox & ":" & Port & "/"
            ElseIf dreambox.LastIndexOf("/") = dreambox.Length - 1 And Port = 80 Then
            Else
                dreambox = dreambox & "/"
            End If
            UsePassword = ceUsePassword.Checked
            username = txtUsername.Text
            password = txtPassword.Text
            cmdSignal = dreambox + "web/signal"
            cmdServiceName = dreambox + "web/subservices"
        Catch ex As Exception
            MsgBox("Invalid settings!", MsgBoxStyle.Critical)
            Odustani = True
            Exit Sub
        End Try
        Call SetLabel(1, "Connecting to " & txtAddress.Text)
        ' Connected is still False at this point, so E2Controls shows the idle layout until the
        ' first good poll switches it.
        If Enigma2 Then
            Call E2Controls()
            timerProvjeraSignala.Enabled = True
        Else
            ' In the other mode the wakeup request and channel load run first. That path starts
            ' the timer itself, and only on success.
            Call E1Dohvatipostavke()
        End If

    End Sub

    ''' <summary>
    ''' Enables the credential fields only while the checkbox is checked.
    ''' </summary>
    Private Sub ceUsePassword_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ceUsePassword.CheckedChanged
        If ceUsePassword.Checked = True Then
            txtUsername.Enabled = True : txtPassword.Enabled = True
        Else
            txtUsername.Enabled = False : txtPassword.Enabled = False
        End If
    End Sub

    Private Sub rbE1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbE1.CheckedChanged
        If rbE2.Checked Then
            rbE2.Checked = False
        Else
            rbE1.Checked = True
        End If
    End Sub

    Private Sub rbE2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbE2.CheckedChanged
        If rbE1.Checked Then
            rbE2.Checked = False
        Else
            rbE2.Checked = True
        End If

        ' Enigma2 follows rbE2 only through this handler. Without Enigma2 the password checkbox is
        ' forced on and locked, because the scraping requests always send credentials.
        Enigma2 = rbE2.Checked
        If Enigma2 Then
            ceUsePassword.Enabled = True
        Else
            ceUsePassword.Checked = True
            ceUsePassword.Enabled = False
        End If
        ' During a session the panels are restacked at once. The Enigma2 layout puts dB on top,
        ' and the other layout puts the lock panel at the bottom.
        If Connected Then
            If Enigma2 Then
                paneldB.Visible = True : paneldB.Location = New Point(40, 22)
                panelSNR.Location = New Point(40, 119)
                panelAGC.Location = New Point(40, 214)
                panelBER.Location = New Point(40, 309)
                paneLock.Visible = False
                panelServiceName.Visible = True
            Else
                paneldB.Visible = False : panelSNR.Location = New Point(40, 22)
                panelAGC.Location = New Point(40, 119)
                panelBER.Location = New Point(40, 214)
                paneLock.Visible = True : paneLock.Location = New Point(40, 309)
                panelServiceName.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scrapes the HTML satFinder page for the given Transponder. Values come back through ByRef
    ''' parameters. A missing marker makes IndexOf return -1 and Substring throw, so the call
    ''' returns False and some outputs may already be set.
    ''' </summary>
    Private Function webZahtjev(ByRef snr As Integer, ByRef agc As Integer, ByRef ber As Integer, ByRef lock As Boolean, ByRef sync As Boolean) As Boolean
        Try
            request = DirectCast(System.Net.WebRequest.Create(dreambox + "satFinder?" + Transponder), System.Net.HttpWebRequest)
            ' Credentials are always sent here, whatever UsePassword holds.
            request.Credentials = New System.Net.NetworkCredential(username, password)

            Dim response As System.Net.HttpWebResponse = DirectCast(request.GetResponse, System.Net.HttpWebResponse)
            Dim stream As System.IO.Stream = response.GetResponseStream()
            Dim streamReader As New System.IO.StreamReader(stream)
            Dim s As String = streamReader.ReadToEnd()
            streamReader.Close() : stream.Close() : response.Close()

            '<input name="lock" 'checked' disabled="DISABLED" type="CHECKBOX" &nbsp;LOCK<br />
            Dim slock As String = s.Substring(s.IndexOf("<input name=""lock"""), s.IndexOf("&nbsp;LOCK") - s.IndexOf("<input name=""lock"""))
            ' Lock counts as set if "checked" appears anywhere between the input tag and
            ' "&nbsp;LOCK".
            If slock.IndexOf("checked") <> -1 Then
                lock = True
            Else
                lock = False
            End If
            '<input name="sync"'checked' disabled="DISABLED" type="CHECKBOX" &nbsp;SYNC<br /></td>
            Dim ssync As String = s.Substring(s.IndexOf("<input name=""sync"""), s.IndexOf("&nbsp;SYNC") - s.IndexOf("<input name=""sync"""))
            ' Same rule as lock: "checked" anywhere between the sync input tag and "&nbsp;SYNC"
            ' means sync is set.
            If ssync.IndexOf("checked") <> -1 Then
                sync = True
            Else
                sync = False
            End If
            '<td>SNR:</td><td class="col2"align="center">68 %&nbsp;"
            Dim ssnr As String = s.Substring(s.IndexOf("<td>SNR:</td>"), s.IndexOf("<input name=""lock""") - s.IndexOf("<td>SNR:</td>"))
            ' The slice runs from the SNR label to the lock input, so the first "%" found belongs
            ' to SNR. The +9 skips the 9 characters of "center"> plus the quote. For example,
            ' "center">68 % yields "68 ", and CInt gives 68.
            ssnr = ssnr.Substring(ssnr.IndexOf("""center"">") + 9, ssnr.IndexOf("%") - (ssnr.IndexOf("""center"">") + 9))
            ' <td class="col1">AGC:</td><td class="col2" align="center">65 %&nbsp;
            snr = CInt(ssnr)
            ' Same method as SNR. This slice ends at the sync input, so its first "%" is the AGC
            ' one.
            Dim sagc As String = s.Substring(s.IndexOf("<td>AGC:</td>"), s.IndexOf("<input name=""sync""") - s.IndexOf("<td>AGC:</td>"))
            sagc = sagc.Substring(sagc.IndexOf("""center"">") + 9, sagc.IndexOf("%") - (sagc.IndexOf("""center"">") + 9))
            agc = CInt(sagc)
            Dim sber As String = s.Substring(s.IndexOf("<td>BER:</td>"))
            ' The +8 skips "center" plus the two characters after it. The text then runs to the
            ' next "<". For example, "235017" followed by padding before "</td>" gives 235017, and
            ' ProvjeriSignal clamps that to the BER bar's Maximum.
            sber = sber.Substring(sber.IndexOf("center") + 8)
            sber = sber.Substring(0, sber.IndexOf("<"))
            '<td>BER:</td><td class="col2" align="center">235017                       </td>
            ber = CInt(sber)

        Catch ex As Exception
            Exit Function
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sends the wakeup request, then loads the channel lists. Either failure resets the controls
    ''' and sets Odustani.
    ''' </summary>
    Private Sub E1Dohvatipostavke()
        Try
            request = DirectCast(System.Net.WebRequest.Create(dreambox + cmdWakeup), System.Net.HttpWebRequest)
            request.Credentials = New System.Net.NetworkCredential(username, password)

            Dim response As System.Net.HttpWebResponse = DirectCast(request.GetResponse, System.Net.HttpWebResponse)
            Dim stream As System.IO.Stream = response.GetResponseStream()
            Dim streamReader As New System.IO.StreamReader(stream)
            streamReader.ReadToEnd()
            streamReader.Close() : stream.Close() : response.Close()
        Catch ex As Exception
            MsgBox("Error connecting!" & vbNewLine & "Check your settings!", MsgBoxStyle.Critical, "Error")
            Call ResetControls() : Call SetLabel(3, "Error connecting to " & txtAddress.Text)
            Odustani = True
            Exit Sub
        End Try
        cmdGetTransponders = dreambox & "body?mode=controlSatFinder"
        ' webZahtjevTransponder starts the timer itself on success. Prvi is cleared only after
        ' success, so a failed first load repeats the preselection next time.
        If webZahtjevTransponder(cmdGetTransponders) Then
            Call E1Controls()
            Call SetLabel(2, "Connected to " & txtAddress.Text)
        Else
            Call ResetControls()
            Odustani = True
            Exit Sub
        End If
        Prvi = False
    End Sub

    ''' <summary>
    ''' Parses the JavaScript arrays in the control page into one DataTable per bouquet in the field
    ''' ds, with columns Kanal and Referenca. It returns True only after a channel is selected and
    ''' the timer is started.
    ''' </summary>
    Private Function webZahtjevTransponder(ByVal link As String) As Boolean
        Try
            ' The tables are rebuilt on every call, so their indices must keep matching the list
            ' that is filled only once.
            ds.Tables.Clear()
            ds.Clear()
            ds.AcceptChanges()
            Dim s As String
            request = DirectCast(System.Net.WebRequest.Create(link), System.Net.HttpWebRequest)
            request.Credentials = New System.Net.NetworkCredential(username, password)
            Dim response As System.Net.HttpWebResponse = DirectCast(request.GetResponse, System.Net.HttpWebResponse)
            Dim stream As System.IO.Stream = response.GetResponseStream()
            Dim streamReader As New System.IO.StreamReader(stream)
            s = streamReader.ReadToEnd()
            streamReader.Close() : stream.Close() : response.Close()

            'Dohvati trenutne postavke
            If Prvi Then
                ' 21 is the length of "var currentBouquet = ". Five characters are taken and cut
                ' at ";", so "3;" gives "3". The value can have at most four digits before the
                ' semicolon.
                currentBouquet = s.Substring(s.IndexOf("var currentBouquet = ") + 21, 5)
                currentBouquet = currentBouquet.Substring(0, currentBouquet.IndexOf(";"))
                ' "var currentChannel = " is also 21 characters long, so the same cut applies.
                currentChannel = s.Substring(s.IndexOf("var currentChannel = ") + 21, 5)
                currentChannel = currentChannel.Substring(0, currentChannel.IndexOf(";"))
            End If

            Dim sBouquets As String
            Dim sBouquetRefs As String
            Try
                ' Takes the text between the two array declarations, then skips 9 characters from
                ' "Array(", which is 3 past the opening parenthesis.
                sBouquets = s.Substring(s.IndexOf("var bouquets = new Array("), s.IndexOf("var bouquetRefs = new Array(") - s.IndexOf("var bouquets = new Array("))
                sBouquets = sBouquets.Substring(sBouquets.IndexOf("Array(") + 9)
                ' Cuts at ");" and strips quotes, spaces and tabs. Names therefore lose their
                ' inner spaces before they are split at commas.
                sBouquets = sBouquets.Substring(0, sBouquets.IndexOf(");")).Replace("""", "").Replace(" ", "").Replace(vbTab, "")
                sBouquets = sBouquets.Substring(0, sBouquets.Length - 1)

                sBouquetRefs = s.Substring(s.IndexOf("var bouquetRefs = new Array("), s.IndexOf("var currentBouquet") - s.IndexOf("var bouquetRefs = new Array("))
                sBouquetRefs = sBouquetRefs.Substring(sBouquetRefs.IndexOf("Array(") + 9)
                ' The Catch below shows its own message and returns False before the outer one is
                ' reached.
                sBouquetRefs = sBouquetRefs.Substring(0, sBouquetRefs.IndexOf(");")).Replace("""", "").Replace(" ", "")
            Catch ex As Exception
                MsgBox("Error getting satellites data!", MsgBoxStyle.Critical, "Error")
                Exit Function
            End Try

            ' List item i in lbSateliti matches ds.Tables(i). lbSateliti_SelectedIndexChanged
            ' relies on that order. The list is filled once and then kept, with the user's choice,
            ' while each load builds ds anew.
            Dim aBouquets As String() = sBouquets.Split(",")
            Dim aBouquetRefs As String() = sBouquetRefs.Split(",")
            If lbSateliti.Items.Count = 0 Then
                For i = 0 To aBouquets.Length - 1
                    lbSateliti.Items.Add(aBouquets(i))
                Next
            End If

            Dim sKanali As String
            Dim sKanaliRef As String
            ' The channel names run from the first channels[0] to channelRefs[0]. The references
            ' run from there to "loadBouquets".
            sKanali = s.Substring(s.IndexOf("channels[0] = new Array("), s.IndexOf("channelRefs[0] = new Array(") - s.IndexOf("channels[0] = new Array("))
            sKanaliRef = s.Substring(s.IndexOf("channelRefs[0] = new Array("), s.IndexOf("loadBouquets") - s.IndexOf("channelRefs[0] = new Array("))
            ' Each text is split at its array name and starts with it, so element 0 is empty.
            ' Element n+1 holds channels[n], which is why table i is built from element i+1.
            Dim aKanali As String() = sKanali.Split(New String() {"channels["}, StringSplitOptions.None)
            Dim aKanaliRef As String() = sKanaliRef.Split(New String() {"channelRefs["}, StringSplitOptions.None)

            ' One table is built per channels[n] block. aKanaliRef must have at least as many
            ' parts, or indexing throws and the outer Catch returns False.
            For i = 0 To aKanali.Length - 2
                aKanali(i + 1) = aKanali(i + 1).Substring(aKanali(i + 1).IndexOf("Array(") + 6)
                aKanaliRef(i + 1) = aKanaliRef(i + 1).Substring(aKanaliRef(i + 1).IndexOf("Array(") + 6)
                aKanali(i + 1) = aKanali(i + 1).Substring(0, aKanali(i + 1).IndexOf(");"))
                aKanaliRef(i + 1) = aKanaliRef(i + 1).Substring(0, aKanaliRef(i + 1).IndexOf(");"))

                ' Tables are added in page order, so table i belongs to the i-th channels block.
                ds.Tables.Add()
                ds.Tables(i).Columns.Add("Kanal", Type.GetType("System.String"))
                ds.Tables(i).Columns.Add("Referenca", Type.GetType("System.String"))
                Dim aKanali2 As String() = aKanali(i + 1).Split(",")
                Dim aKanaliRef2 As String() = aKanaliRef(i + 1).Split(",")
                ' Names and references are paired by position after each is split at commas.
                ' Quotes and spaces are removed from both.
                For x = 0 To aKanali2.Length - 1
                    Dim dr As DataRow
                    dr = ds.Tables(i).NewRow()
                    dr.Item("Kanal") = aKanali2(x).Replace("""", "").Replace(" ", "")
                    dr.Item("Referenca") = aKanaliRef2(x).Replace("""", "").Replace(" ", "")
                    ds.Tables(i).Rows.Add(dr)
                    ds.Tables(i).AcceptChanges()
                Next
                ds.AcceptChanges()
            Next
            If Prvi Then
                ' Selecting the bouquet raises lbSateliti_SelectedIndexChanged, which binds
                ' lbKanali to that table. Only after that can the current channel index be
                ' applied.
                lbSateliti.SelectedIndex = CInt(currentBouquet)
                lbKanali.SelectedIndex = CInt(currentChannel)
            End If
            lbKanali.Focus()
            ' With no channel selected the call returns False and the timer stays off.
            If lbKanali.SelectedIndex = -1 Then
                MsgBox("Please select transponder!", MsgBoxStyle.Critical, "Error")
                Exit Function
            End If
            ' SelectedValue is the Referenca of the chosen row, because ValueMember is set in
            ' lbSateliti_SelectedIndexChanged.
            Transponder = lbKanali.SelectedValue
            timerProvjeraSignala.Enabled = True
        Catch ex As Exception
            MsgBox("Error getting transponder data!", MsgBoxStyle.Critical, "Error")
            Exit Function
        End Try
        Return True
    End Function

    Private Sub lbSateliti_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbSateliti.SelectedIndexChanged
        ' The DataSource is cleared and both members are set before rebinding, so the new table
        ' binds with Kanal shown and Referenca as the value.
        lbKanali.DataSource = Nothing : lbKanali.DisplayMember = "Kanal" : lbKanali.ValueMember = "Referenca"
        lbKanali.DataSource = ds.Tables(lbSateliti.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Returns the form to its idle state after any failure or stop. It clears the readings,
    ''' unlocks the settings and hides every reading panel.
    ''' </summary>
    Private Sub ResetControls()
        pbDB.Value = 0 : pbSNR.Value = 0 : pbBER.Value = 0 : pbAGC.Value = 0
        lbdB.Text = "" : lbSNR.Text = "" : lbBER.Text = "" : lbAGC.Text = "" : lbServiceName.Text = ""
        rbE1.Enabled = True
        rbE2.Enabled = True
        txtAddress.Enabled = True
        txtHTTP.Enabled = True
        ' The password checkbox is editable only in Enigma2 mode, matching rbE2_CheckedChanged.
        ceUsePassword.Enabled = Enigma2
        If UsePassword Then
            txtUsername.Enabled = True : txtPassword.Enabled = True
        Else
            txtUsername.Enabled = False : txtPassword.Enabled = False
        End If
        ' Restores the Enigma2 stacking positions, with dB at 22 and each following panel about 95
        ' pixels lower.
        paneldB.Visible = False : paneldB.Location = New Point(40, 22)
        paneldB.Visible = False : panelSNR.Location = New Point(40, 119)
        panelSNR.Visible = False : panelAGC.Location = New Point(40, 214)
        panelAGC.Visible = False : panelBER.Location = New Point(40, 309)
        panelBER.Visible = False : paneLock.Visible = False
        panelServiceName.Visible = False : panelE1.Visible = False
        btnRun.Text = "Connect"
        Call SetLabel(3, "Disconnected...")
    End Sub

    ''' <summary>
    ''' Layout for scraping mode. There is no dB panel, and SNR, AGC, BER and lock are stacked from
    ''' the top. panelE1 with the channel lists stays visible in both branches.
    ''' </summary>
    Private Sub E1Controls()
        If Connected Then
            btnRun.Text = "Disconnect" : rbE1.Enabled = False : rbE2.Enabled = False
            txtAddress.Enabled = False : txtUsername.Enabled = False : txtPassword.Enabled = False
            txtHTTP.Enabled = False : ceUsePassword.Enabled = False : panelE1.Visible = True
            paneldB.Visible = False : panelSNR.Visible = True : panelSNR.Location = New Point(40, 22)
            panelAGC.Visible = True : panelAGC.Location = New Point(40, 119)
            panelBER.Visible = True : panelBER.Location = New Point(40, 214) : paneLock.Visible = True
            paneLock.Location = New Point(40, 309) : panelServiceName.Visible = False
        Else
            btnRun.Text = "Connect" : rbE1.Enabled = True : rbE2.Enabled = True
            txtAddress.Enabled = True : txtUsername.Enabled = True : txtPassword.Enabled = True
            txtHTTP.Enabled = True : ceUsePassword.Enabled = False : ceUsePassword.Checked = True : panelE1.Visible = True
            paneldB.Visible = False : panelSNR.Visible = False : panelSNR.Location = New Point(40, 22)
            panelAGC.Visible = False : panelAGC.Location = New Point(40, 119)
            panelBER.Visible = False : panelBER.Location = New Point(40, 214) : paneLock.Visible = False
            paneLock.Location = New Point(40, 309) : panelServiceName.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Layout for Enigma2 mode. dB sits on top with the other panels shifted one slot down, and the
    ''' service name is shown. In the idle branch the credential fields follow UsePassword.
    ''' </summary>
    Private Sub E2Controls()
        If Connected Then
            btnRun.Text = "Disconnect" : rbE1.Enabled = False : rbE2.Enabled = False
            txtAddress.Enabled = False : txtUsername.Enabled = False : txtPassword.Enabled = False
            txtHTTP.Enabled = False : ceUsePassword.Enabled = False : panelE1.Visible = False
            paneldB.Visible = True : panelSNR.Visible = True : panelSNR.Location = New Point(40, 119)
            panelAGC.Visible = True : panelAGC.Location = New Point(40, 214)
            panelBER.Visible = True : panelBER.Location = New Point(40, 309)
            panelServiceName.Visible = True
        Else
            btnRun.Text = "Connect" : rbE1.Enabled = True : rbE2.Enabled = True
            txtAddress.Enabled = True : txtHTTP.Enabled = True : ceUsePassword.Enabled = True
            If UsePassword Then
                txtUsername.Enabled = True : txtPassword.Enabled = True
            Else
                txtUsername.Enabled = False : txtPassword.Enabled = False
            End If
            paneldB.Visible = False : panelSNR.Visible = False : panelSNR.Location = New Point(40, 22)
            panelAGC.Visible = False : panelAGC.Location = New Point(40, 119)
            panelBER.Visible = False : panelBER.Location = New Point(40, 214)
            paneLock.Visible = False : panelServiceName.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows exactly one status label: 1 for connecting, 2 for connected and 3 for errors or
    ''' disconnected. Any other value leaves the labels as they are but still repaints.
    ''' </summary>
    Private Sub SetLabel(ByVal Status As Integer, ByVal Poruka As String)
        Select Case Status
            Case 1 : lbStatus1.Text = Poruka : lbStatus2.Text = "" : lbStatus3.Text = "" : lbStatus1.Visible = True : lbStatus2.Visible = False : lbStatus3.Visible = False
            Case 2 : lbStatus1.Text = "" : lbStatus2.Text = Poruka : lbStatus3.Text = "" : lbStatus1.Visible = False : lbStatus2.Visible = True : lbStatus3.Visible = False
            Case 3 : lbStatus1.Text = "" : lbStatus2.Text = "" : lbStatus3.Text = Poruka : lbStatus1.Visible = False : lbStatus2.Visible = False : lbStatus3.Visible = True
        End Select
        Me.Update() : System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub btnRunSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRunSelected.Click
        If lbKanali.SelectedIndex = -1 Then
            MsgBox("Please select transponder!", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        ' Only Transponder changes here. The running poll picks up the new reference on its next
        ' request.
        Transponder = lbKanali.SelectedValue
    End Sub
End Class
