' Snapshot of one process for a step: remaining time, status, accumulated waiting.
Namespace CPUScheduling
	Public Class ProcessState
		Public Property Process As Process
		Public Property RemainingCPUTime As Integer
		Public Property Status As ProcessStatus
		Public Property WaitingTime As Integer
	End Class
End Namespace
