' Receiver stand-in: not a receiver, but a small web server in its place for trying and testing
' the signal meter. It serves the pages of a receiver's web interface that the meter reads
' (Enigma 2: web/signal, web/subservices; Enigma 1: the wakeup command, the satellite finder page
' and satFinder) on 127.0.0.1, and builds every answer from a data file such as receiver.txt.
' Start: mono Receiver.exe PORT DATAFILE
Module Receiver
    Dim settings As New Dictionary(Of String, String)
    Dim readings As New List(Of String())
    Dim satellites As New List(Of String())
    Dim transponders As New List(Of List(Of String()))
    Dim nextReading As Integer

    Sub Main(ByVal args As String())
        For Each line In System.IO.File.ReadAllLines(args(1))
            If line.StartsWith("#") Or line.IndexOf("=") < 1 Then Continue For
            Dim name As String = line.Substring(0, line.IndexOf("="))
            Dim value As String = line.Substring(name.Length + 1)
            Select Case name
                Case "reading" : readings.Add(value.Split("|"c))
                Case "satellite" : satellites.Add(value.Split("|"c)) : transponders.Add(New List(Of String()))
                Case "transponder" : transponders(transponders.Count - 1).Add(value.Split("|"c))
                Case Else : settings(name) = value
            End Select
        Next
        Dim listener As New System.Net.HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Listening on 127.0.0.1:" & args(0))
        Do
            Answer(listener.GetContext())
        Loop
    End Sub

    Function Setting(ByVal name As String) As String
        If settings.ContainsKey(name) Then Return settings(name)
        Return ""
    End Function

    Sub Answer(ByVal context As System.Net.HttpListenerContext)
        Dim login As String = context.Request.Headers("Authorization")
        If login IsNot Nothing AndAlso login.StartsWith("Basic ") Then
            login = System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(login.Substring(6)))
        End If
        If Setting("user") <> "" And login <> Setting("user") & ":" & Setting("password") Then
            context.Response.AddHeader("WWW-Authenticate", "Basic realm=""receiver""")
            Reply(context, 401, "Login required")
            Return
        End If
        Dim query As String = context.Request.Url.Query.TrimStart("?"c)
        Select Case context.Request.Url.AbsolutePath
            Case "/web/signal"
                ' Each signal request takes the next reading line of the data file and, once those
                ' run out, keeps repeating the last one, whereas a real receiver reports its
                ' tuner's current measurement.
                Dim reading As String() = readings(Math.Min(nextReading, readings.Count - 1))
                nextReading += 1
                Reply(context, 200, "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & "<e2frontendstatus>" & vbLf &
                      vbTab & "<e2snrdb>" & reading(0) & "</e2snrdb>" & vbLf & vbTab & "<e2snr>" & reading(1) & "</e2snr>" & vbLf &
                      vbTab & "<e2ber>" & reading(2) & "</e2ber>" & vbLf & vbTab & "<e2acg>" & reading(3) & "</e2acg>" & vbLf &
                      "</e2frontendstatus>" & vbLf)
            Case "/web/subservices"
                Dim service As String() = Setting("service").Split("|"c)
                Reply(context, 200, "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf & "<e2servicelist>" & vbLf &
                      vbTab & "<e2service>" & vbLf & vbTab & vbTab & "<e2servicereference>" & service(0) & "</e2servicereference>" & vbLf &
                      vbTab & vbTab & "<e2servicename>" & service(1) & "</e2servicename>" & vbLf & vbTab & "</e2service>" & vbLf &
                      "</e2servicelist>" & vbLf)
            Case "/cgi-bin/admin"
                Reply(context, 200, "<html><body>" & query & "</body></html>")
            Case "/body"
                Reply(context, 200, FinderPage())
            Case "/satFinder"
                For Each list In transponders
                    For Each t In list
                        If t(1) = query Then
                            Reply(context, 200, "<html><body><table>" & vbLf &
                                  "<tr><td>SNR:</td><td class=""col2"" align=""center"">" & t(2) & " %&nbsp;</td><td><input name=""lock""" & Checked(t(5)) & " disabled=""DISABLED"" type=""CHECKBOX"">&nbsp;LOCK<br /></td></tr>" & vbLf &
                                  "<tr><td>AGC:</td><td class=""col2"" align=""center"">" & t(3) & " %&nbsp;</td><td><input name=""sync""" & Checked(t(6)) & " disabled=""DISABLED"" type=""CHECKBOX"">&nbsp;SYNC<br /></td></tr>" & vbLf &
                                  "<tr><td>BER:</td><td class=""col2"" align=""center"">" & t(4) & "</td></tr>" & vbLf &
                                  "</table></body></html>")
                            Return
                        End If
                    Next
                Next
                Reply(context, 404, "Unknown transponder")
            Case Else
                Reply(context, 404, "Not found")
        End Select
    End Sub

    Function Checked(ByVal flag As String) As String
        If flag = "1" Then Return " checked"
        Return ""
    End Function

    ''' <summary>
    ''' The satellite finder page: its script lists the satellites and, for each one, the names and
    ''' references of its transponders, one array a line with nothing else between them.
    ''' </summary>
    Function FinderPage() As String
        Dim names, refs As New List(Of String)
        For Each satellite In satellites
            names.Add("""" & satellite(0) & """") : refs.Add("""" & satellite(1) & """")
        Next
        Dim current As String() = Setting("current").Split("|"c)
        Dim page As String = "<html><head><script>" & vbLf &
            "var bouquets = new Array(" & vbLf & vbTab & vbTab & String.Join(", ", names) & vbLf & ");" & vbLf &
            "var bouquetRefs = new Array(" & vbLf & vbTab & vbTab & String.Join(", ", refs) & ");" & vbLf &
            "var currentBouquet = " & current(0) & ";" & vbLf & "var currentChannel = " & current(1) & ";" & vbLf
        Dim channelRefs As String = ""
        For i = 0 To transponders.Count - 1
            names.Clear() : refs.Clear()
            For Each t In transponders(i)
                names.Add("""" & t(0) & """") : refs.Add("""" & t(1) & """")
            Next
            page &= "channels[" & i & "] = new Array(" & String.Join(", ", names) & ");" & vbLf
            channelRefs &= "channelRefs[" & i & "] = new Array(" & String.Join(", ", refs) & ");" & vbLf
        Next
        Return page & channelRefs & "loadBouquets();" & vbLf & "</script></head><body></body></html>"
    End Function

    Sub Reply(ByVal context As System.Net.HttpListenerContext, ByVal status As Integer, ByVal body As String)
        Dim bytes As Byte() = System.Text.Encoding.UTF8.GetBytes(body)
        context.Response.StatusCode = status
        context.Response.ContentLength64 = bytes.Length
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub
End Module
