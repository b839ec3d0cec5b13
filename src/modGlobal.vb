''' <summary>
''' Holds state shared by all forms: the main form reference, packet queues, counters and the debug
''' flag.
''' </summary>
Module modGlobal
    Friend DebugOn As Boolean

    Public MainForm As frmMain
    Friend PacketQ As System.Collections.Queue
    Friend SyncPacketQ As System.Collections.Queue
    Friend MaxQcount As Integer = 0
    Friend DebugTickCount As Integer = 0
    Friend Qcount As Integer = 0
    Friend TotalPackets As Long = 0
End Module
