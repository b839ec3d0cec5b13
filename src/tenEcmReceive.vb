'----------------------------------------------------------------------------------------
' tenEcmReceive
'
' Receive UDP packets from a tenLannovioServer on a thread of its own.
' PacketReceived is raised on the receiving thread; ReceiveError is raised on the
' thread that created the receiver.
'----------------------------------------------------------------------------------------
Public Class tenEcmReceive
    Public Event PacketReceived(ByVal s As String)
    Public Event ReceiveError(ByVal s As String)

    Private Client As Net.Sockets.UdpClient
    Private Context As Threading.SynchronizationContext
    Private TimeOutTimer As Threading.Timer
    Private mTimeOutSeconds As Integer
    Private Running As Boolean = True

    Public Sub New(ByVal IpAddress As Net.IPAddress, ByVal Port As Integer)
        ' The context is captured on the constructing thread before the receive thread starts. If
        ' it is Nothing, ReceiveError is raised on the receive thread or the timer's thread
        ' instead of being posted.
        Context = Threading.SynchronizationContext.Current
        Client = New Net.Sockets.UdpClient(New Net.IPEndPoint(IpAddress, Port))
        ' A timer made with only a callback does not fire until Change is called. Timeouts
        ' therefore stay off until TimeOutSeconds is set.
        TimeOutTimer = New Threading.Timer(AddressOf TimedOut)
        Dim ReceiveThread As New Threading.Thread(AddressOf ReceiveLoop)
        ReceiveThread.IsBackground = True
        ReceiveThread.Start()
    End Sub

    '----------------------------------------------------------------------------------------
    ' TimeOutSeconds
    '
    ' Raise ReceiveError when no packet arrives for this many seconds
    '----------------------------------------------------------------------------------------
    Public Property TimeOutSeconds() As Integer
        Get
            Return mTimeOutSeconds
        End Get
        Set(ByVal value As Integer)
            mTimeOutSeconds = value
            ' Seconds become milliseconds for both the due time and the period. For example, 1
            ' gives a first report after 1000 ms and another every 1000 ms, until a packet
            ' restarts the countdown.
            TimeOutTimer.Change(value * 1000, value * 1000)
        End Set
    End Property

    Private Sub ReceiveLoop()
        Dim Sender As New Net.IPEndPoint(Net.IPAddress.Any, 0)
        Dim Data() As Byte
        Do While Running
            Try
                Data = Client.Receive(Sender)
                ' Each datagram pushes the deadline back by a full period. The guard on a positive
                ' value stops a packet from arming a timer that was never enabled.
                If mTimeOutSeconds > 0 Then TimeOutTimer.Change(mTimeOutSeconds * 1000, mTimeOutSeconds * 1000)
                ' The bytes are decoded as ASCII, and the event runs on the receive thread.
                ' Handlers that touch controls must marshal the call themselves.
                If Running Then RaiseEvent PacketReceived(Text.Encoding.ASCII.GetString(Data))
            Catch ex As Exception
                ' Once ShutDown closes the socket, Receive throws. The Running test keeps that
                ' expected exception from being reported.
                If Running Then PostError("Receive Error: " & ex.Message)
            End Try
        Loop
    End Sub

    Private Sub TimedOut(ByVal state As Object)
        ' This runs on a thread-pool thread, so it goes through PostError like the receive errors
        ' do.
        PostError("No packets received in " & mTimeOutSeconds.ToString & " seconds")
    End Sub

    Private Sub PostError(ByVal s As String)
        If Context Is Nothing Then
            RaiseError(s)
        Else
            ' Post queues RaiseError on the captured context and returns at once. RaiseError takes
            ' Object so that it matches the callback signature Post needs.
            Context.Post(AddressOf RaiseError, s)
        End If
    End Sub

    Private Sub RaiseError(ByVal s As Object)
        ' A posted error can be delivered after ShutDown, so Running is checked again here.
        If Running Then RaiseEvent ReceiveError(s)
    End Sub

    '----------------------------------------------------------------------------------------
    ' ShutDown
    '
    ' Stop receiving and close the socket
    '----------------------------------------------------------------------------------------
    Public Sub ShutDown()
        ' The flag is cleared before the socket closes. The exception this makes Receive throw is
        ' then dropped instead of reported.
        Running = False
        TimeOutTimer.Dispose()
        Client.Close()
    End Sub
End Class
