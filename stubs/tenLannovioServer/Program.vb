' Stand-in for the tenLannovioServer, which can't be had here: it builds one packet from
' its arguments, sends it to the client as one UDP datagram and exits.
'   HOST PORT SEQUENCE FIRSTCHANNEL VALUE [VALUE ...]
' Packet: tenLannovioServerV2,Sequence,ChannelMask,FirstChannel,LastChannel,0,0
' then Channel,Value,0,0 for each value. Fields the client does not read are 0.
Imports System.Net.Sockets

Module Program
    Sub Main(ByVal args() As String)
        Dim FirstChannel As Integer = CInt(args(3))
        Dim Nchan As Integer = args.Length - 4
        Dim Packet As String = "tenLannovioServerV2," & args(2) & ",0," & FirstChannel & "," & (FirstChannel + Nchan - 1) & ",0,0"
        For i As Integer = 0 To Nchan - 1
            Packet &= "," & (FirstChannel + i) & "," & args(4 + i) & ",0,0"
        Next
        Dim Data() As Byte = System.Text.Encoding.ASCII.GetBytes(Packet)
        Using Client As New UdpClient()
            Client.Send(Data, Data.Length, args(0), CInt(args(1)))
        End Using
        Console.WriteLine(Packet)
    End Sub
End Module
