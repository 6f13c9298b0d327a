Namespace CPUScheduling
	''' <summary>
	''' Raised by RunSimulation when the clock reaches Timeout before every process has terminated.
	''' </summary>
	Public Class SchedulerTimeoutException
		Inherits Exception
	End Class
End Namespace
