Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>A plain SMTP server on 127.0.0.1 that keeps each message it is handed.</summary>
Public Class SmtpSink
    ''' <summary>
    ''' The listener thread adds to this list while tests read it, so every access locks on the list
    ''' itself.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(port As Integer)
        ' Bound to loopback only, and started before the constructor returns, so a client can
        ' connect as soon as the sink exists.
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        ' Clients are served one at a time, and the thread runs in the background, so it does not
        ' keep the test process alive.
        Dim thread As New Thread(Sub()
                                     Do
                                         Using client = listener.AcceptTcpClient(), stream = client.GetStream(),
                                               reader As New StreamReader(stream), writer As New StreamWriter(stream)
                                             writer.AutoFlush = True
                                             writer.NewLine = vbCrLf
                                             ' SMTP clients wait for this greeting before sending
                                             ' their first command.
                                             writer.WriteLine("220 localhost")
                                             Do
                                                 Dim command = reader.ReadLine()
                                                 ' Nothing means the client closed the stream, so the
                                                 ' sink goes back to accepting.
                                                 If command Is Nothing Then Exit Do
                                                 If command.StartsWith("DATA") Then
                                                     writer.WriteLine("354 go on")
                                                     Dim message As New Text.StringBuilder
                                                     Dim line = reader.ReadLine()
                                                     ' The body runs until a line holding only a dot, as
                                                     ' SMTP ends DATA; the dot itself is not kept.
                                                     Do Until line = "."
                                                         message.AppendLine(line)
                                                         line = reader.ReadLine()
                                                     Loop
                                                     SyncLock Messages
                                                         Messages.Add(message.ToString())
                                                     End SyncLock
                                                     writer.WriteLine("250 kept")
                                                 ElseIf command.StartsWith("QUIT") Then
                                                     writer.WriteLine("221 bye")
                                                     Exit Do
                                                 Else
                                                     ' Every other command is accepted with 250 without
                                                     ' any checking, which is enough for a client to
                                                     ' reach DATA.
                                                     writer.WriteLine("250 ok")
                                                 End If
                                             Loop
                                         End Using
                                     Loop
                                 End Sub) With {.IsBackground = True}
        thread.Start()
    End Sub

    Public Function Count() As Integer
        Return Received().Count
    End Function

    ''' <summary>
    ''' Returns a copy taken under the lock, so callers can enumerate it while the thread keeps
    ''' adding.
    ''' </summary>
    Public Function Received() As List(Of String)
        SyncLock Messages
            Return Messages.ToList()
        End SyncLock
    End Function
End Class
