Namespace CPUScheduling
	''' <summary>
	''' One process as entered by the user; RemainingCPUTime, Order and CustomComparer are set
	''' by CPUSimulation.Initialize.
	''' </summary>
	Public Class Process
		Implements IComparable(Of Process)

		Public Property Name As String
		Public Property ArrivalTime As Integer
		Public Property CPUTime As Integer
		Public Property Priority As Integer
		Public Property RemainingCPUTime As Integer
		Public Property Order As Integer
		Public Property CustomComparer As IComparer(Of Process)

		Public Function CompareTo(ByVal other As Process) As Integer Implements IComparable(Of Process).CompareTo
			Return CustomComparer.Compare(Me, other)
		End Function
	End Class
End Namespace
