Imports System.Collections.Generic

Namespace CPUScheduling
	''' <summary>
	''' Accumulated outcome of one simulation; its collections fill as ticks run.
	''' </summary>
	Public Class CPUSimulationResult
		''' <summary>
		''' Gets or sets the graph of process execution.
		''' </summary>
		Public Property ExecutedProcessGraph As New List(Of ProcessBlock)

		''' <summary>
		''' Gets the waiting time mapped to each process.
		''' </summary>
		Public Property WaitingTime As New Dictionary(Of Process, Integer)

		''' <summary>
		''' Gets the terminated processes.
		''' </summary>
		Public Property TerminatedProcesses As New List(Of Process)

		''' <summary>
		''' Sorts by the integer mapped to each process, falling back to Process.CompareTo on equal
		''' values.
		''' </summary>
		Private Class OrderProcessComparer
			Implements IComparer(Of Process)

			Private po As Dictionary(Of Process, Integer)

			Public Sub New(ByVal po As Dictionary(Of Process, Integer))
				Me.po = po
			End Sub

			Public Function Compare(ByVal x As Process, ByVal y As Process) As Integer Implements IComparer(Of Process).Compare
				' Throws KeyNotFoundException for a process missing from the map.
				Dim diff = po(x) - po(y)
				Return If(diff = 0, x.CompareTo(y), diff)
			End Function

		End Class

	End Class
End Namespace
