Imports System.Collections.Generic

Namespace CPUScheduling
	''' <summary>
	''' Snapshot of one tick taken before the scheduler processes it; its ProcessState entries are
	''' copies, so later ticks do not change them.
	''' </summary>
	Public Class CPUSchedulerState
		''' <summary>
		''' Gets or sets the ready queue (i.e. the processes which are waiting).
		''' </summary>
		Public Property ReadyQueue As IEnumerable(Of ProcessState)

		''' <summary>
		''' Gets or sets the terminated processes.
		''' </summary>
		Public Property TerminatedProcesses As IEnumerable(Of ProcessState)

		''' <summary>
		''' Gets or sets the current process.
		''' </summary>
		Public Property CurrentProcessState As ProcessState

		''' <summary>
		''' Gets or sets the time for this particular state.
		''' </summary>
		Public Property Timestamp As Integer
	End Class
End Namespace
