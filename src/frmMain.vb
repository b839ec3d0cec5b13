Option Explicit On

Imports System.IO

Public Class frmMain

    ''' <summary>
    ''' Startup work is deferred to tmrStartup rather than done here, so the rest of the
    ''' initialisation runs from the first timer tick after the form has loaded.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tmrStartup.Start()
    End Sub

    Friend DebugFn As String
    Friend OptionForm As frmOptions
    Friend WithEvents Receiver As tenEcmReceive
    Friend LastSequenceNumber As Long = 0
    Friend SequenceErrors As Integer = 0

    ''' <summary>
    ''' Reads the settings, sets up the debug log and the options form, picks the listening address,
    ''' and builds the channel grid. It then creates the packet queue before the receiver, because
    ''' the receiver's PacketReceived handler enqueues into SyncPacketQ and needs that queue to
    ''' exist.
    ''' </summary>
    Private Sub tmrStartup_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrStartup.Tick
        Dim NetworkInterface As String
        Dim IpAddress As Net.IPAddress
        ' The timer is stopped first so that this one-time initialisation cannot run again on a
        ' later tick.
        tmrStartup.Stop()
        tenLog("tenLannovioClient(" & Version() & ") Started")

        ' get settings from prior release if user didn't specifically upgrade
        ' from the options screen and if we have not already done the upgrade
        If My.Settings.SettingsNeedUpgrading Then
            My.Settings.Upgrade()
            ' Clearing the flag after Upgrade makes the copy from the prior version happen only
            ' once, on the first run of a new build.
            My.Settings.SettingsNeedUpgrading = False
            tenLog("New version of tenLannovioClient detected, settings copied from prior version")
        End If

        ' get folder to write log file(s) to
        DebugFn = My.Computer.FileSystem.SpecialDirectories.Desktop
        ' Makes sure the Desktop path ends in a backslash before the file name is appended, so the
        ' result is a file on the Desktop rather than a sibling name.
        If DebugFn.Substring(DebugFn.Length() - 1, 1) <> "\" Then
            DebugFn &= "\"
        End If
        DebugFn &= "tenLannovioClient.log"

        ' DebugOn must be set before the next tenDebug call, because tenDebug writes only while it
        ' is True.
        DebugOn = My.Settings.DebugFileEnabled
        tenDebug("===============================================================")
        If DebugOn Then tenLog("Writing Debug Log to: " & DebugFn)

        MainForm = Me

        ' initialize and hide options form
        OptionForm = New frmOptions
        OptionForm.Hide()

        ' get ip addresses of all network interfaces and populate option form 
        ' combo box. If ip address settings matches one of the ip addresses
        ' default to it, else use the first interface
        Dim IPAddresses() As String = GetIpAddresses()
        For i = 0 To IPAddresses.Length - 1
            OptionForm.cboNetworkInterfaces.Items.Add(IPAddresses(i))
            tenDebug("NIC: " & IPAddresses(i))
        Next
        ' The saved interface is reselected only on an exact text match. Otherwise index 0 is
        ' used, which always exists because GetIpAddresses appends "Any" to its list.
        If OptionForm.cboNetworkInterfaces.FindStringExact(My.Settings.NetworkInterface) >= 0 Then
            OptionForm.cboNetworkInterfaces.SelectedIndex = OptionForm.cboNetworkInterfaces.FindStringExact(My.Settings.NetworkInterface)
        Else
            OptionForm.cboNetworkInterfaces.SelectedIndex = 0
        End If

        ' set network interface to that which is selected
        NetworkInterface = IPAddresses(OptionForm.cboNetworkInterfaces.SelectedIndex)
        ' "Any" is the marker entry added by GetIpAddresses. It maps to IPAddress.Any so the
        ' receiver binds to all interfaces, and every other entry is a dotted IPv4 string for
        ' Parse.
        If NetworkInterface = "Any" Then
            IpAddress = Net.IPAddress.Any
        Else
            IpAddress = Net.IPAddress.Parse(NetworkInterface)
        End If

        OptionForm.cboNetworkInterfaces.Enabled = True
        OptionForm.btnSaveInterfaces.Visible = True
        tenLog("Using Network Interface: " & NetworkInterface)

        ' Populate form with current settings
        OptionForm.txtReceiveTimeout.Text = My.Settings.ReceiveTimeout.ToString
        OptionForm.chkDebugEnabled.Checked = My.Settings.DebugFileEnabled

        ' don't show closing message, it's only used when we're shutting down
        lblClosing.Visible = False

        ' Populate DataGridGrid
        For i = 0 To 9
            ' The ten columns are headed +00 to +09 and give the units digit of a channel number.
            grdChannels.Columns.Add("Col" & CStr(i), "+" & Format(i, "00"))
            grdChannels.Columns(i).Width = 47
        Next i

        For i = 0 To 19
            grdChannels.Rows.Add(1)
            grdChannels.Rows(i).Height = 16
            ' Row headers are 0, 10, …, 190, so the channel shown in a cell is its row header plus
            ' its column offset. For example, row 5 with column +07 is channel 57.
            grdChannels.Rows(i).HeaderCell.Value = (i * 10).ToString
        Next

        grdChannels.Rows(0).Cells(0).Style.BackColor = Color.Black
        ' Moves the current cell away from the default first cell to the last one, cell 199.
        grdChannels.CurrentCell = grdChannels.Rows(19).Cells(9)

        ' start packet processing
        PacketQ = New Queue
        SyncPacketQ = Queue.Synchronized(PacketQ)
        Qtimer.Start()

        ' set network interface and port number
        Receiver = New tenEcmReceive(IpAddress, My.Settings.UdpPort)
        ' A receive timeout is passed to the receiver. Errors it reports, including any timeout,
        ' arrive through ReceiveError and are written to the log by HandleReceiveError.
        Receiver.TimeOutSeconds = My.Settings.ReceiveTimeout
        tenLog("Listening on UDP Port " & My.Settings.UdpPort.ToString)

    End Sub

    Private Sub btnResetQueueMax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetQueueMax.Click
        ' The display is not cleared here. txtQueueMax is rewritten on the next tick that sees a
        ' queue count above the new maximum of 0.
        MaxQcount = 0
    End Sub

    '----------------------------------------------------------------------------------------
    ' tenLog
    '
    ' Add message to the log list and to the debug file
    '----------------------------------------------------------------------------------------
    Friend Sub tenLog(ByVal Message As String)
        ' Each entry is prefixed with month/day and time. The same text also goes to the debug
        ' file through tenDebug.
        lstLog.Items.Add(Format(Now(), "MM/dd HH:mm:ss ") & Message)
        tenDebug(Message)
        ' The list is capped at 50 entries by dropping the oldest one. Selecting the last item
        ' keeps the newest message scrolled into view.
        If lstLog.Items.Count > 50 Then
            lstLog.Items.RemoveAt(0)
        End If
        lstLog.SelectedIndex = lstLog.Items.Count - 1
    End Sub

    '----------------------------------------------------------------------------------------
    ' tenDebug
    '
    ' Print string to log file if debug is enabled
    '----------------------------------------------------------------------------------------
    Friend Sub tenDebug(ByVal s As String)
        Dim sw As TextWriter
        If DebugOn Then
            ' The file is opened, appended to and closed on every call, so nothing stays open
            ' between messages.
            sw = File.AppendText(DebugFn)
            sw.WriteLine(Format(Now(), "MM/dd HH:mm:ss ") & s)
            sw.Flush()
            sw.Close()
        End If
    End Sub
    '----------------------------------------------------------------------------------------
    ' Version
    '
    ' return assembly version number
    '----------------------------------------------------------------------------------------
    Function Version() As String
        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
        ' Built from the file version of the running assembly as major.minor.build.private.
        Version = fvi.FileMajorPart & "." & fvi.FileMinorPart & "." & fvi.FileBuildPart & "." & fvi.FilePrivatePart
    End Function

    '----------------------------------------------------------------------------------------
    ' GetIpAddresses
    '
    ' Return array of all ip addresses of type InterNetwork
    '----------------------------------------------------------------------------------------
    Private Function GetIpAddresses() As String()
        Dim thisHost As Net.IPHostEntry
        thisHost = Net.Dns.GetHostEntry(Net.Dns.GetHostName())
        Dim ipAddress As Net.IPAddress
        Dim numIpAddresses As Integer = 0
        Dim IpAddresses() As String = Nothing

        ' Only IPv4 (InterNetwork) addresses are kept. The array grows by one element for each
        ' match.
        For Each ipAddress In thisHost.AddressList
            If ipAddress.AddressFamily = Net.Sockets.AddressFamily.InterNetwork Then
                ReDim Preserve IpAddresses(numIpAddresses)
                IpAddresses(numIpAddresses) = ipAddress.ToString
                numIpAddresses += 1
            End If
        Next
        ' "Any" is always appended last, so the result has at least one entry even when the host
        ' has no IPv4 address.
        ReDim Preserve IpAddresses(numIpAddresses)
        IpAddresses(numIpAddresses) = "Any"
        Return IpAddresses

    End Function

    Private Sub RestoreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestoreToolStripMenuItem.Click
        Visible = True
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        OptionForm.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Shutdown()
    End Sub

    ''' <summary>
    ''' Hides the tray icon and shuts down the receiver before closing. The End statement then
    ''' terminates the process.
    ''' </summary>
    Sub Shutdown()
        ' UDP packets come from multiple threads so make sure the behavior is predictable
        lblClosing.Visible = True
        tenDebug("Shutting Down")
        NotifyIcon1.Visible = False
        Receiver.ShutDown()
        Me.Close()
        End
    End Sub

    '----------------------------------------------------------------------------------------
    ' frmMain_FormClosing
    '
    ' Hide when the user closes the form
    ' Otherwise, allow it to close
    '----------------------------------------------------------------------------------------
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A user close from the window is cancelled and the form is hidden to the notification
        ' area. Any other close reason is allowed to proceed.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Visible = False
            NotifyIcon1.ShowBalloonTip(2000, "tenLannovioClient", "Active in Notification Area", ToolTipIcon.Info)
        Else
            e.Cancel = False
        End If
    End Sub

    '----------------------------------------------------------------------------------------
    ' EnqueuePackets
    '
    '----------------------------------------------------------------------------------------
    Private Sub EnqueuePackets(ByVal s As String) Handles Receiver.PacketReceived
        ' The PacketReceived handler locks the queue's SyncRoot so that adding a packet does not
        ' interleave with the count-and-dequeue step in CheckQueueForPackets.
        SyncLock SyncPacketQ.SyncRoot
            SyncPacketQ.Enqueue(s)
        End SyncLock
    End Sub

    Private Sub HandleReceiveError(ByVal s As String) Handles Receiver.ReceiveError
        tenLog(s)
    End Sub

    ''' <summary>
    ''' Runs on each Qtimer tick and processes at most one queued packet per tick. The timer is
    ''' stopped while the work runs so ticks cannot overlap, and it is restarted at the end.
    ''' </summary>
    Friend Sub CheckQueueForPackets(ByVal sender As Object, ByVal e As System.EventArgs) Handles Qtimer.Tick
        Dim s As String = ""

        Qtimer.Stop()

        ' handle debug flag
        If DebugOn Then
            lblDebugOn.Visible = True
            ' This makes the debug label blink. At count 3 it turns red, at 6 it turns gray, and
            ' above 6 the count resets to 0 and then increments to 1. The cycle therefore repeats
            ' every seven ticks.
            Select Case DebugTickCount
                Case 3
                    lblDebugOn.ForeColor = Color.Red
                Case 6
                    lblDebugOn.ForeColor = Color.Gray
                Case Is > 6
                    DebugTickCount = 0
            End Select
            DebugTickCount += 1
        Else
            lblDebugOn.Visible = False
        End If

        SyncLock SyncPacketQ.SyncRoot
            ' Qcount is the queue length before the dequeue, so it includes the packet taken on
            ' this tick. It is what the Now and Max counters show.
            Qcount = SyncPacketQ.Count
            If Qcount > 0 Then
                s = SyncPacketQ.Dequeue()
            End If
        End SyncLock
        txtQueueNow.Text = Qcount.ToString
        If Qcount > 0 Then
            ProcessPacket(s)
        End If
        ' MaxQcount only grows here. Only the reset button sets it back to 0.
        If Qcount > MaxQcount Then
            MaxQcount = Qcount
            txtQueueMax.Text = MaxQcount.ToString
        End If

        Qtimer.Start()
    End Sub

    '----------------------------------------------------------------------------------------
    ' ProcessPacket(s)
    '
    ' Process packet
    '----------------------------------------------------------------------------------------
    Private Sub ProcessPacket(ByVal s As String)
        Dim Value As Double
        Dim Channel As Integer
        Dim row As Integer
        Dim col As Integer
        Dim fields() As String

        tenDebug("Packet:" & s)
        fields = s.Split(",")
        'fields(0) = PacketId (tenLannovioServerV2)
        'fields(1) = Sequence Number (Long Integer)
        'fields(2) = Sender's channel Mask (base 16)
        'fields(3) = First Channel Number
        'fields(4) = Last Channel Number

        Dim FirstChannel As Integer = -1
        Dim LastChannel As Integer = -1
        ' Packets with fewer than five fields, or with non-numeric channel bounds, keep the -1
        ' defaults and are rejected by the check that follows.
        If fields.Length >= 5 Then
            Try
                FirstChannel = CInt(fields(3))
                LastChannel = CInt(fields(4))
            Catch ex As InvalidCastException
                FirstChannel = -1
                LastChannel = -1
            Catch ex As OverflowException
                FirstChannel = -1
                LastChannel = -1
            End Try
        End If

        ' The last channel must be below 200 (20 rows × 10 columns). It may equal First−1, which
        ' means zero channels. The field count must be (Last−First)×4+11. For example, First=0 and
        ' Last=3 require 23 fields, and First=5 with Last=4 requires 7 fields.
        If FirstChannel < 0 OrElse LastChannel < FirstChannel - 1 _
            OrElse LastChannel >= grdChannels.RowCount * grdChannels.ColumnCount _
            OrElse fields.Length <> ((LastChannel - FirstChannel) * 4 + 11) Then
            tenLog("Invalid tenLannovioServer Packet. # Items=" & fields.Length.ToString)
            If fields.Length >= 5 Then
                tenLog("    First Channel= " & fields(3) & "    Last Channel= " & fields(4))
            End If

        Else
            ' The total packet count is incremented before the sequence number and values are
            ' parsed. A packet that later fails conversion is therefore still counted.
            TotalPackets += 1
            txtTotalPackets.Text = Format(TotalPackets, "#,0")
            pnlCounters.Refresh()

            Try
                ' get sequence number to check for packet drops
                Dim SequenceNumber As Long = CLng(fields(1))
                If SequenceNumber = 1 Then
                    tenLog("Detected tenLannovioServer Restart")
                End If

                tenDebug("SequenceNumber:" & SequenceNumber.ToString & " LastSequenceNumber:" & LastSequenceNumber.ToString)
                ' Gaps are checked only when both the previous and current sequence numbers exceed
                ' 1. A server restart (sequence 1) and the first packet after startup (last is 0)
                ' are therefore never treated as drops.
                If LastSequenceNumber > 1 And SequenceNumber > 1 Then
                    If SequenceNumber = LastSequenceNumber + 1 Then
                        ' do nothing, packets arrived as expected
                    ElseIf SequenceNumber > LastSequenceNumber + 1 Then
                        ' update dropped packet count
                        SequenceErrors += SequenceNumber - LastSequenceNumber - 1
                        ' For example, last 10 and this 14 give 14−10−1 = 3 dropped packets.
                        tenLog("Dropped " & (SequenceNumber - LastSequenceNumber - 1).ToString & " Packets")
                        txtDroppedPackets.Text = Format(SequenceErrors, "#,0")
                        pnlCounters.Refresh()
                    Else
                        tenLog("Sequence Error. Last: " & LastSequenceNumber.ToString & "  This: " & SequenceNumber.ToString)
                        ' A repeated or lower sequence number brings the hidden window back into
                        ' view.
                        Me.Visible = True
                    End If
                End If

                ' save last sequence number for next packet
                LastSequenceNumber = SequenceNumber

                ' clear grid to white from prior reading
                For row = 0 To 19
                    For col = 0 To 9
                        grdChannels.Rows(row).Cells(col).Style.BackColor = Color.White
                    Next col
                Next row
                ' The corner cell is painted gray after each packet, replacing the black it had at
                ' startup.
                grdChannels.Rows(0).Cells(0).Style.BackColor = Color.Gray

                ' walk through array and plot new values
                Dim Nchan = LastChannel - FirstChannel + 1
                For i As Integer = 0 To Nchan - 1
                    ' The first value is field 8 and each channel takes four fields. If the text
                    ' does not convert to Double, an InvalidCastException is caught below and the
                    ' packet is logged as invalid.
                    Value = fields(8 + i * 4)
                    Channel = FirstChannel + i
                    ' Integer division and Mod map a channel to its grid cell. For example,
                    ' channel 57 goes to row 5, column 7.
                    row = Channel \ 10
                    col = Channel Mod 10
                    grdChannels.Rows(row).Cells(col).Value = Format(Value, "0.0")
                    grdChannels.Rows(row).Cells(col).Style.BackColor = Color.Yellow
                Next
                grdChannels.Refresh()

            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                tenLog("Invalid tenLannovioServer Packet. # Items=" & fields.Length.ToString)
            Catch ex As Exception
                tenDebug("Exception in PacketReceived")
                tenDebug("  ex: " & ex.Message)
                Shutdown()
            End Try
        End If

        End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        ' show options form
        OptionForm.Show()
    End Sub

    Private Sub NotifyIcon1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        Visible = True
    End Sub
End Class
