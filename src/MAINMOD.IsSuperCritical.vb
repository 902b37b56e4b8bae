Option Strict Off
Option Explicit On
Partial Module MAINMOD

	''' <summary>
	''' True when line LineNo runs supercritical to its upstream end: it flows, has no jump, its
	''' normal depth is below critical depth, and its upstream depth is at or below critical depth.
	''' </summary>
	Public Function IsSuperCritical(ByVal LineNo As Short) As Boolean
		If LineNo < 1 Or LineNo > LOP Then Return False
		If QCH(LineNo) <= 0 Or Jump(LineNo) Then Return False
		Return NDepth(LineNo) < CD(LineNo) And DEPU(LineNo) < CD(LineNo) + 0.001 * SIFeet
	End Function
End Module
