''' <summary>
''' Drives a frmMain as a user would: starts the receiver stand-in, waits on the form while its
''' messages are pumped, and closes the message boxes that a click shows.
''' </summary>
Public Class Ui
    Implements IDisposable

    Public Form As New ESM.frmMain
    Dim receivers As New List(Of Process)

    Public Sub New()
        Form.Show()
        Form.txtAddress.Text = "127.0.0.1"
    End Sub

    ''' <summary>Starts the stand-in on a free loopback port with this data and returns the port.</summary>
    Public Function StartReceiver(Optional ByVal data As String = Nothing) As Integer
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim file As String = "receiver.txt"
        If data IsNot Nothing Then file = IO.Path.GetTempFileName() : IO.File.WriteAllText(file, data)
        Dim standIn As Process = Process.Start(New ProcessStartInfo("mono", "Receiver.exe " & port & " " & file) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        receivers.Add(standIn)
        standIn.StandardOutput.ReadLine()
        Form.txtHTTP.Text = port
        Return port
    End Function

    ''' <summary>Pumps the form's messages until done holds, for ten seconds at most.</summary>
    Public Sub WaitFor(ByVal done As Func(Of Boolean))
        Dim limit As Date = Now.AddSeconds(10)
        Do Until done()
            If Now > limit Then Throw New TimeoutException("The form did not get there.")
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>
    ''' Runs the click, closes each message box it shows, and returns their texts: Mono's message box
    ''' keeps its text in the field msgbox_text.
    ''' </summary>
    Public Function Messages(ByVal click As Action) As String
        Dim texts As String = ""
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                                        texts &= box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box) & vbLf
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
        click()
        closer.Dispose()
        Return texts
    End Function

    ''' <summary>Clicks Connect, which must show no message box, and waits until connected.</summary>
    Public Sub Connect()
        Assert.Equal("", Messages(AddressOf Form.btnRun.PerformClick))
        WaitFor(Function() Form.btnRun.Text = "Disconnect")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Close()
        For Each standIn In receivers
            standIn.Kill()
        Next
    End Sub
End Class
