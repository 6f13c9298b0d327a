Namespace CPUScheduling
	''' <summary>
	''' Where a process stands in one recorded tick.
	''' </summary>
	Public Enum ProcessStatus
		Current
		Queued
		Terminated
	End Enum
End Namespace
