' Ranks processes by ascending Order; equal Order values compare as equal.
Namespace CPUScheduling
	Public Class ProcessOrderComparer
		Implements IComparer(Of Process)

		Public Overridable Function Compare(x As Process, y As Process) As Integer Implements IComparer(Of Process).Compare
			Return x.Order - y.Order
		End Function
	End Class
End Namespace
