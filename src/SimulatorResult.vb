Imports System.Collections.Generic

Namespace CPUScheduling
	''' <summary>
	''' Pairs the final simulation result with one recorded state per executed tick.
	''' </summary>
	Public Class SimulatorResult
		''' <summary>
		''' Gets or sets the simulation result.
		''' </summary>
		Public Property Result As CPUSimulationResult
		''' <summary>
		''' Gets or sets the state table generated from the simulation.
		''' </summary>
		Public Property StateTable As New List(Of CPUSchedulerState)

	End Class
End Namespace
