' Stand-in for the KNX bus and its IP gateway, a device that can't be had here.
' It listens on UDP 127.0.0.1:3671 for telegrams written as text, one a datagram:
' the group address and the value's bytes in hex, e.g. "15/7/1 0C1A".
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Namespace KNX_gateway
	Public Class KNX_connection
		Public Event KNX_event(ByVal adress As String, ByVal data As Object)

		Private udp As UdpClient
		Private demo As Boolean
		Private opened As DateTime

		Public Function open(ByVal maker As String, ByVal family As String, ByVal version As String, ByVal autoDiscovery As Boolean) As String
			demo = Not licenceValid(maker, family, version)
			udp = New UdpClient(New IPEndPoint(IPAddress.Loopback, 3671))
			opened = Now
			Dim listener As New Thread(AddressOf listen)
			listener.IsBackground = True
			listener.Start()
			Return "KNX stand-in listening on UDP " & udp.Client.LocalEndPoint.ToString()
		End Function

		' No licence can be had here: the gateway's licence check always refuses.
		Private Function licenceValid(ByVal maker As String, ByVal family As String, ByVal version As String) As Boolean
			Return False
		End Function

		Public Function getDemo() As Boolean
			Return demo
		End Function

		Public Sub close()
			udp.Close()
		End Sub

		Private Sub listen()
			Dim from As New IPEndPoint(IPAddress.Any, 0)
			Do
				Dim packet() As Byte
				Try
					packet = udp.Receive(from)
				Catch ex As Exception							'close() ends the wait
					Exit Do
				End Try
				Dim parts() As String = Encoding.ASCII.GetString(packet).Trim().Split(" "c)
				If parts.Length <> 2 OrElse parts(1).Length Mod 2 <> 0 Then Continue Do
				Dim data(parts(1).Length \ 2 - 1) As Byte
				Try
					For i = 0 To data.Length - 1
						data(i) = Convert.ToByte(parts(1).Substring(2 * i, 2), 16)
					Next
				Catch ex As FormatException
					Continue Do
				End Try
				' In demo mode only group address 15/7/1 is passed on, for 5 minutes after open.
				If demo AndAlso (parts(0) <> "15/7/1" OrElse Now > opened.AddMinutes(5)) Then Continue Do
				RaiseEvent KNX_event(parts(0), data)
			Loop
		End Sub
	End Class
End Namespace
