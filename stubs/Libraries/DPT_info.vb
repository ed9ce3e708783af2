' Stand-in for the outside DPT_info library: decodes the value bytes of KNX datapoint types.
Namespace DPT_info.DPT_info
	Public Class DPT_conversion
		' The type is chosen by the DPT's main number, "9.001" gives 9; a type it doesn't know,
		' or bytes of another length than the type has, give the bytes in hex.
		Public Function fromDPT(ByVal dpt As String, ByVal data As Object, ByVal extended As Boolean) As String
			Dim b() As Byte = data
			Dim main As Integer, size As Integer
			Integer.TryParse(dpt.Split("."c)(0), main)
			Select Case main
				Case 1, 5, 6 : size = 1
				Case 7, 8, 9 : size = 2
				Case 12, 13, 14 : size = 4
			End Select
			If b.Length <> size Then Return BitConverter.ToString(b).Replace("-", "")

			Dim raw As Long = 0
			For Each x In b
				raw = raw * 256 + x
			Next
			Select Case main
				Case 1
					Return CStr(raw And 1)
				Case 5
					If dpt = "5.001" Then Return CStr(Math.Round(raw * 100 / 255))
					Return CStr(raw)
				Case 6
					Return CStr(If(raw > 127, raw - 256, raw))
				Case 8
					Return CStr(If(raw > 32767, raw - 65536, raw))
				Case 9												'MEEEEMMM MMMMMMMM: 0.01 * M * 2^E
					Dim m As Long = raw And &H7FF
					If (raw And &H8000) <> 0 Then m -= 2048
					Return CStr(0.01 * m * 2 ^ ((raw >> 11) And &HF))
				Case 13
					Return CStr(If(raw > Integer.MaxValue, raw - 4294967296L, raw))
				Case 14
					Array.Reverse(b)
					Return CStr(BitConverter.ToSingle(b, 0))
				Case Else										'7 and 12: unsigned
					Return CStr(raw)
			End Select
		End Function
	End Class
End Namespace
