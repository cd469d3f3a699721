Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class Telnet
    Private Shared response As String = String.Empty

    ' State object for receiving data from remote device.
    Public Class StateObject
        Public workSocket As Socket = Nothing ' Client socket.
        Public Const BufferSize As Integer = 256 ' Size of receive buffer.
        ''' <summary>
        ''' A VB array bound is the upper index, so this holds BufferSize + 1 bytes; receives only
        ''' ever fill BufferSize of them.
        ''' </summary>
        Public buffer(BufferSize) As Byte ' Receive buffer.
        Public sb As New StringBuilder ' Received data string.
    End Class ' StateObject

    Public Sub Receive(ByVal socket As Socket)
        Dim state As New StateObject()
        state.workSocket = socket
        socket.BeginReceive(state.buffer, 0, StateObject.BufferSize, SocketFlags.None, AddressOf ReceiveCallback, state)
    End Sub ' Receive

    Private Sub ReceiveCallback( _
    ByVal ar As IAsyncResult)

        ' Retrieve the state object and the socket 
        ' from the asynchronous state object.
        Dim state As StateObject = CType(ar.AsyncState, StateObject)
        Dim client As Socket = state.workSocket

        ' Read data from the remote device.
        Dim bytesRead As Integer = client.EndReceive(ar)

        ' Zero bytes means the remote side closed the connection.
        If bytesRead > 0 Then
            ' There might be more data, so store the data received so far.
            state.sb.Append(Encoding.ASCII.GetString(state.buffer, 0, bytesRead))
            ' Only the first CRLF-terminated line is removed per callback; any later lines stay in
            ' sb.
            If (state.sb.ToString.Contains(vbCrLf)) Then   'This means a full line came in
                Dim LocationOfComplete As Integer = state.sb.ToString.IndexOf(vbCrLf)
                state.sb.Remove(0, LocationOfComplete + 2)
            End If
            ' Get the rest of the data.
            client.BeginReceive(state.buffer, 0, StateObject.BufferSize, SocketFlags.None, AddressOf ReceiveCallback, state)
        Else
            ' All the data has arrived; put it in response.
            If state.sb.Length > 1 Then
                response = state.sb.ToString()
            End If
            ' If sb held one character or none, this shows the previous response.
            MsgBox(response)
        End If
    End Sub 'ReceiveCallback

    Private remoteIPAddress As IPAddress
    Public ep As IPEndPoint
    Public tnSocket As Socket

    Public TelnetThread As System.Threading.Thread
    Public RecvString As String = ""
    Public LastTime As Date

    Function StartTelnetThread(ByVal warmstart As Boolean) As Boolean

        StokerLog.StatusUpdate("Connecting to Stoker...")
        Dim IPString As String
        IPString = StokerLog.URL.Text
        ' Everything from the first colon on is dropped, so a web port typed with the address is
        ' ignored; telnet always uses port 23.
        If IPString.Contains(":") Then
            IPString = IPString.Substring(0, IPString.IndexOf(":"))
        End If

        If CreateTelnetSession(IPString, "23") = False Then 'This is the Telnet port
            StokerLog.StatusUpdateError("Failed to connect to Stoker")                         'Status window.    
            Telnet.Wait(1000)
            Return False
        End If

        ' Each step blocks until its expected prompt appears, so the order must match the prompts
        ' the controller gives.
        If warmstart = False Then   'Skip all of this if its just a js webpage refresh

            StokerLog.StatusUpdate("Step 1/5")
            SendTelnetCommand("root", "password:")

            StokerLog.StatusUpdate("Step 2/5")
            SendTelnetCommand("tini", "/>")

            StokerLog.StatusUpdate("Step 3/5")
            SendTelnetCommand("bbq -k", "/>")

            StokerLog.StatusUpdate("Step 4/5")
            SendTelnetCommand("gc", "/>")

            StokerLog.StatusUpdate("Step 5/5")
            SendTelnetCommand("bbq -t", "/>")
            ' At most six bbq -t attempts in total; the check after the fifth resend returns False
            ' without looking at its reply. A step that failed to send or receive left no reply.
            Dim retries As Integer = 1
            While RecvString Is Nothing OrElse RecvString.Contains("fail")
                StokerLog.StatusUpdate("Stoker failed to start -- retrying (" & retries & ")")
                Telnet.Wait(1000)
                SendTelnetCommand("bbq -t", "/>")
                If retries > 4 Then
                    StokerLog.StatusUpdateError("Stoker Failed to start.")
                    Return False
                End If
                retries += 1
            End While
        End If

        ' Cleared so ProcessReceivedString returns early until stream data arrives.
        RecvString = Nothing
        StokerLog.StatusUpdate("Stoker started at: " & Now)
        Wait(1000)
        LastTime = Now
        ' From here ReadTelnet's Receive throws when no data is waiting instead of blocking the UI
        ' thread.
        tnSocket.Blocking = False
        Return True

    End Function


    Sub TelnetStop()
        tnSocket.Close()
    End Sub

    ''' <summary>
    ''' Returns False only when the controller is judged hung. Replies under 10 characters are left
    ''' to accumulate.
    ''' </summary>
    Function ProcessReceivedString()
        Dim Str As String
        Str = StokerLog.telnet.RecvString
        Dim linestart As Integer = 0
        If Str = Nothing Then   'This happens on a warm start.
            Return True
        End If
        If Str.Length < 10 Then
            Return True
        End If
        Do
            Dim lineend As Integer = Str.IndexOf(vbCrLf, linestart)
            If lineend < 0 Then      'Don't see the End just get out of here
                StokerLog.telnet.RecvString = Str.Substring(linestart)  ' Keep only the unfinished line
                Return True          'and wait for it to complete
            End If

            If Str.Contains("java") Then        ' this is an output of a webserver,
                StokerLog.StatusUpdate("Str = " & Str)
                If Str.Contains("create_page") Then               ' then the stoker is hung
                    StokerLog.telnet.RecvString = Nothing
                    Return True
                Else
                    MsgBox("Stoker is hung.  Please power cycle it on and off")
                    Return False
                End If
            End If
            If Str.Contains("POST") Or Str.Contains("DHCP") Then
                'It is not a temperature post for graphing
            Else
                ' The length keeps the CR and drops the LF. For example, "abc" & vbCrLf at
                ' linestart 0 gives lineend 3, length 4, and "abc" & vbCr.
                StokerLog.TempTimer.ProcessString(Str.Substring(linestart, lineend - linestart + 1), Now())
            End If
            linestart = lineend + 2                               ' +2 for CRLF
        Loop While linestart < Str.Length
        StokerLog.telnet.RecvString = Nothing
        Return True
    End Function


    Private Function CreateTelnetSession(ByVal PIPAddress As String, ByVal PPort As String) As Boolean

        Dim ST As String = ""
        Dim BytesRcvd As Integer = 0
        ' Only a literal IP is accepted, because IPAddress.Parse does not resolve host names.
        remoteIPAddress = IPAddress.Parse(PIPAddress.Trim)                         'IP address from control name URL
        ep = New IPEndPoint(remoteIPAddress, PPort.Trim)
        tnSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        Dim BytesReceived(255) As Byte

        Try
            tnSocket.Connect(ep)                                                    ' Connect to the remote endpoint.
        Catch ex As SocketException
            tnSocket.Close()
            Return False
        End Try

        StokerLog.StatusUpdate("Logging into Stoker...")

        Try
            If tnSocket.Connected Then

                ' Text accumulates across receives, so a prompt split over two packets still
                ' matches.
                Do
                    BytesRcvd = tnSocket.Receive(BytesReceived, BytesReceived.Length, 0) ' Receive the first data.
                    If BytesRcvd = 0 Then Throw New SocketException(10054) ' The controller closed the connection.
                    ST = ST & Encoding.ASCII.GetString(BytesReceived, 0, BytesRcvd) ' Convert the received bytes 
                Loop While Not ST.Contains("login: ")
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function


    Public Sub SendTelnetCommand(ByVal Command As String, ByVal finalstring As String)

        Dim BytesRcvd As Integer = 0
        ' Reset so finalstring and the later "fail" check see only this command's reply.
        RecvString = Nothing
        Dim bytesSend() As Byte = Encoding.ASCII.GetBytes(Command & vbCrLf)     ' Stoker wants a line feed - On 9000 it is ignored
        Dim BytesReceived(255) As Byte

        Try
            If tnSocket.Connected Then
                tnSocket.Send(bytesSend, bytesSend.Length, 0)                   ' Send the command in Bytes

                Do
                    BytesRcvd = tnSocket.Receive(BytesReceived, BytesReceived.Length, 0)  ' Receive the first data.
                    If BytesRcvd = 0 Then Throw New SocketException(10054) ' The controller closed the connection.
                    RecvString &= Encoding.ASCII.GetString(BytesReceived, 0, BytesRcvd)   ' Convert the received bytes 
                Loop While Not RecvString.Contains(finalstring)     'Keep doing this until the final string is received.

            End If
        Catch ex As Exception
            StokerLog.StatusUpdateError("Telnet failed: " & ex.Message)
            RecvString = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Returns True on the no-data error so the caller can poll again. More than 50 consecutive
    ''' errors of any kind report and return False.
    ''' </summary>
    Public Function ReadTelnet()
        ' Static keeps the count across calls; a successful read resets it.
        Static ErrorCount As Integer = 0
        Dim BytesRcvd As Integer = 0
        Dim BytesReceived(10000) As Byte

        Try
            Do
                BytesRcvd = tnSocket.Receive(BytesReceived, BytesReceived.Length, 0)  ' Receive the first data.
                If BytesRcvd = 0 Then Throw New SocketException(10054) ' The controller closed the connection.
                RecvString &= Encoding.ASCII.GetString(BytesReceived, 0, BytesRcvd)   ' Convert the received bytes
            Loop While Not RecvString.Contains(vbCrLf)    ' Keep doing this until the <CR><LF> is received.
        Catch sockete As SocketException
            ErrorCount += 1
            If ErrorCount > 50 Then
                StokerLog.StatusUpdate("Stoker not responding(or no probes): " & Now())
                ErrorCount = 0
                Return False
            Else
                If sockete.ErrorCode <> 10035 Then    'This error is no data available 
                    StokerLog.StatusUpdateError("Telnet Read failed: " & sockete.Message)
                    Return False
                Else
                    Return True
                End If
            End If
        End Try
        ErrorCount = 0
        Return True
    End Function


    ''' <summary>
    ''' Pumps messages while spinning, so UI handlers, including ones that reach this class, can run
    ''' during the wait.
    ''' </summary>
    Public Shared Sub Wait(ByVal PMillseconds As Integer)

        Dim PostTime As Date = Now()
        Dim EndTime As Date
        Dim Done As Boolean
        PostTime = PostTime.AddMilliseconds(PMillseconds)   'Set the time for the waitevent = time now + millseconds passed
        Done = False
        Do Until Done = True        'Wait loop
            EndTime = Now()
            If EndTime > PostTime Then
                Done = True
            End If
            Application.DoEvents()       'Do other work
        Loop

    End Sub
End Class
