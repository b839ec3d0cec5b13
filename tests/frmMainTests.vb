Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports tenLannovioClient

'----------------------------------------------------------------------------------------
' frmMainTests
'
' Start frmMain as the program does, send it real UDP datagrams on loopback and let its
' timers process them.
'----------------------------------------------------------------------------------------
Public Class frmMainTests
    Implements IDisposable

    Private ReadOnly Form As frmMain

    Public Sub New()
        ' The Windows Forms context must be installed before frmMain is built. A receiver created
        ' during startup then posts ReceiveError back to this thread, where DoEvents delivers it.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Global.tenLannovioClient.My.MySettings.Default.NetworkInterface = "Any"
        Form = New frmMain()
        Form.Show()
        ' Tests begin only after startup has logged that it is listening. Otherwise the datagrams
        ' could arrive before the port is bound.
        PumpUntil(Function() LastLog().Contains("Listening on UDP Port"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The receiver's socket is closed first so the UDP port is free for the form that the next
        ' test creates.
        Form.Receiver.ShutDown()
        Form.OptionForm.Dispose()
        Form.Dispose()
    End Sub

    Private Sub PumpUntil(ByVal Done As Func(Of Boolean))
        ' PumpUntil returns quietly at the 10-second deadline. It is the assertion after it that
        ' reports the failure.
        Dim Deadline As Date = Now.AddSeconds(10)
        Do Until Done() OrElse Now > Deadline
            ' DoEvents runs the form's timers and any posted error callbacks on this thread. The
            ' sleep keeps the loop from spinning.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Function LastLog() As String
        Return If(Form.lstLog.Items.Count = 0, "", Form.lstLog.Items(Form.lstLog.Items.Count - 1).ToString)
    End Function

    Private Function LogText() As String
        ' Lines are joined with vbLf, so an assertion can pin the end of a line by searching for
        ' text followed by vbLf.
        Return String.Join(vbLf, Form.lstLog.Items.Cast(Of String)())
    End Function

    Private Function Cell(ByVal Channel As Integer) As DataGridViewCell
        ' The grid has 10 columns, so channel 199 is row 19, column 9, and channel 10 is row 1,
        ' column 0.
        Return Form.grdChannels.Rows(Channel \ 10).Cells(Channel Mod 10)
    End Function

    ' Send each packet as one datagram and wait until the Qtimer has taken them all
    Private Sub Send(ByVal ParamArray Packets() As String)
        Using Client As New Net.Sockets.UdpClient()
            For Each Packet As String In Packets
                Dim Data() As Byte = System.Text.Encoding.ASCII.GetBytes(Packet)
                Client.Send(Data, Data.Length, "127.0.0.1", Global.tenLannovioClient.My.MySettings.Default.UdpPort)
                Threading.Thread.Sleep(20)
            Next
        End Using
        ' The queue can be empty before a datagram has been enqueued or while the last one is
        ' still being handled. The pause and the second wait give the form time to finish.
        PumpUntil(Function() SyncPacketQ.Count = 0)
        Threading.Thread.Sleep(300)
        PumpUntil(Function() SyncPacketQ.Count = 0)
    End Sub

    <Fact>
    Public Sub StartupListensOnTheUdpPortAndBuildsTheGrid()
        ' 20 rows of 10 columns give 200 cells, one for each channel from 0 to 199.
        Assert.EndsWith("Listening on UDP Port " & Global.tenLannovioClient.My.MySettings.Default.UdpPort.ToString, LastLog())
        Assert.Equal(20, Form.grdChannels.RowCount)
        Assert.Equal(10, Form.grdChannels.ColumnCount)
    End Sub

    <Fact>
    Public Sub ValidPacketPlotsEachChannelAndIsCounted()
        Dim Before As Long = TotalPackets
        ' Seven header fields plus four per channel for channels 9 to 11 make 19 items. Values
        ' show one decimal, so 1.24 becomes "1.2" and -3 becomes "-3.0".
        Send("tenLannovioServerV2,5,0,9,11,0,0,9,1.24,0,0,10,22.5,0,0,11,-3,0,0")
        Assert.Equal(Before + 1, TotalPackets)
        Assert.Equal(Format(TotalPackets, "#,0"), Form.txtTotalPackets.Text)
        Assert.Equal("1.2", Cell(9).Value)
        Assert.Equal("22.5", Cell(10).Value)
        Assert.Equal("-3.0", Cell(11).Value)
        Assert.Equal(Color.Yellow, Cell(10).Style.BackColor)

        ' the next packet clears the prior reading's colour; channel 199 is the last cell
        Send("tenLannovioServerV2,6,0,199,199,0,0,199,7,0,0")
        Assert.Equal("7.0", Cell(199).Value)
        Assert.Equal(Color.Yellow, Cell(199).Style.BackColor)
        Assert.Equal(Color.White, Cell(10).Style.BackColor)
    End Sub

    <Fact>
    Public Sub SequenceNumbersCountDropsAndLogRestartsAndErrors()
        ' Going from 6 to 9 skips 7 and 8, which makes 2 dropped packets.
        Send("tenLannovioServerV2,5,0,0,0,0,0,0,1,0,0",
             "tenLannovioServerV2,6,0,0,0,0,0,0,1,0,0",
             "tenLannovioServerV2,9,0,0,0,0,0,0,1,0,0")
        Assert.Equal("2", Form.txtDroppedPackets.Text)
        Assert.Contains("Dropped 2 Packets", LastLog())

        Send("tenLannovioServerV2,7,0,0,0,0,0,0,1,0,0")
        Assert.Contains("Sequence Error. Last: 9  This: 7", LastLog())

        ' A sequence of 1 is logged as a restart, and the dropped count stays at 2.
        Send("tenLannovioServerV2,1,0,0,0,0,0,0,1,0,0")
        Assert.Contains("Detected tenLannovioServer Restart", LastLog())
        Assert.Equal("2", Form.txtDroppedPackets.Text)
    End Sub

    <Fact>
    Public Sub InvalidPacketsAreLoggedAndNotCounted()
        Dim Before As Long = TotalPackets
        ' The first packet declares channels 3 to 4 but carries one channel group, giving 11
        ' items. The second has the right 15 items but ends past channel 199. The third has
        ' non-numeric channel bounds, and the last has only 1 item.
        Send("tenLannovioServerV2,1,0,3,4,0,0,3,1,0,0",
             "tenLannovioServerV2,2,0,199,200,0,0,199,1,0,0,200,2,0,0",
             "tenLannovioServerV2,3,0,x,y",
             "garbage")
        Dim Log As String = LogText()
        Assert.Contains("Invalid tenLannovioServer Packet. # Items=11" & vbLf, Log)
        Assert.Contains("    First Channel= 3    Last Channel= 4", Log)
        Assert.Contains("Invalid tenLannovioServer Packet. # Items=15" & vbLf, Log)
        Assert.Contains("    First Channel= 199    Last Channel= 200", Log)
        Assert.Contains("    First Channel= x    Last Channel= y", Log)
        Assert.EndsWith("Invalid tenLannovioServer Packet. # Items=1", LastLog())
        Assert.Equal(Before, TotalPackets)
        Assert.Equal("", Form.txtDroppedPackets.Text)

        ' a non-numeric sequence or value drops that packet only
        Send("tenLannovioServerV2,x,0,3,3,0,0,3,1,0,0",
             "tenLannovioServerV2,4,0,3,3,0,0,3,abc,0,0",
             "tenLannovioServerV2,5,0,3,3,0,0,3,2,0,0")
        Assert.Equal(3, Form.lstLog.Items.Cast(Of String)().Count(Function(Line) Line.EndsWith("# Items=11")))
        Assert.Equal("2.0", Cell(3).Value)
    End Sub

    <Fact>
    Public Sub ReceiveTimeoutReachesTheLog()
        ' The setter arms the timer. With no traffic for 1 second, the error is posted to this
        ' thread and reaches the log while pumping.
        Form.Receiver.TimeOutSeconds = 1
        PumpUntil(Function() LastLog().Contains("1 seconds"))
        Assert.Contains("No packets received in 1 seconds", LastLog())
    End Sub

    <Fact>
    Public Sub ResetQueueMaxAndDebugCheckboxTakeEffectAtOnce()
        ' MaxQcount is set above 1 first, so a reading of "1" shows that the reset worked.
        MaxQcount = 5
        Form.btnResetQueueMax.PerformClick()
        Send("tenLannovioServerV2,5,0,0,0,0,0,0,1,0,0")
        Assert.Equal("1", Form.txtQueueMax.Text)

        ' The unique marker goes in a header field that is not checked. This tells this run's
        ' lines apart from anything already in the debug file, and only the packet sent while
        ' debug was on should appear.
        Dim Marker As String = Guid.NewGuid().ToString("N")
        Form.OptionForm.chkDebugEnabled.Checked = True
        Send("tenLannovioServerV2,6,0,0,0," & Marker & "1,0,0,1,0,0")
        Form.OptionForm.chkDebugEnabled.Checked = False
        Send("tenLannovioServerV2,7,0,0,0," & Marker & "2,0,0,1,0,0")
        Dim Debug As String = File.ReadAllText(Form.DebugFn)
        Assert.Contains(Marker & "1", Debug)
        Assert.DoesNotContain(Marker & "2", Debug)
    End Sub
End Class
