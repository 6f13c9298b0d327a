Imports System.Collections.Generic

Namespace CPUScheduling
	Public Class CPUSimulator

		''' <summary>
		''' Gets or sets the processes for simulation.
		''' </summary>
		Public Property Processes As ICollection(Of Process)

		''' <summary>
		''' Gets or sets the time limit for scheduling. Timeouts are usually specified in cases when pre-emption is
		''' not enabled, since preferred schedulers which do not pre-empt may never know when to stop.
		''' 
		''' <c>CPUSimulator</c> will issue an exception if the specified time has been reached and the scheduler has not
		''' terminated normally.
		''' </summary>
		Public Property Timeout As Integer = UInt16.MaxValue

		''' <summary>
		''' Uses a fresh simulation built from the current Processes and Timeout.
		''' </summary>
		Public Function RunSimulation(ByVal scheduler As CPUScheduler) As SimulatorResult
			Dim simulation = CreateSimulation()
			simulation.Scheduler = scheduler
			Return RunSimulation(simulation)
		End Function

		Public Function RunSimulation(ByVal simulation As CPUSimulation) As SimulatorResult
			Dim result As New List(Of CPUSchedulerState)
			simulation.Initialize()

			' Each state is recorded before Tick, so its timestamp is the tick it describes.
			While Not simulation.HasEnded
				Dim state = simulation.StepSimulation
				result.Add(state)
				RaiseEvent SchedulerStateEchoed(Me, New SchedulerStateEchoedEventArgs With {.State = state})
				simulation.Tick()
			End While

			' Thrown only when the clock reached Timeout before every process terminated.
			If simulation.Scheduler.CurrentTimestamp >= Timeout AndAlso simulation.Result.TerminatedProcesses.Count < simulation.Processes.Count Then
				Throw New SchedulerTimeoutException()
			End If

			Return New SimulatorResult With {
				.Result = simulation.Result,
				.StateTable = result
			}
		End Function

		''' <summary>
		''' Creates a new CPUSimulation based on the current simulator configuration.
		''' </summary>
		''' <returns></returns>
		Public Function CreateSimulation() As CPUSimulation
			Return New CPUSimulation(Me.Processes, Me.Timeout)
		End Function

		Public Event SchedulerStateEchoed(ByVal sender As Object, ByVal e As SchedulerStateEchoedEventArgs)

	End Class

End Namespace
