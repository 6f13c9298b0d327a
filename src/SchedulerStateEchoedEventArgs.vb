Namespace CPUScheduling
	''' <summary>
	''' Payload for CPUSimulator.SchedulerStateEchoed, carrying one recorded tick state.
	''' </summary>
	Public Class SchedulerStateEchoedEventArgs
		''' <summary>
		''' Gets or sets the state which was echoed.
		''' </summary>
		''' <returns></returns>
		Public Property State As CPUSchedulerState

	End Class
End Namespace
