Namespace CPUScheduling
	''' <summary>
	''' Raised by RunSimulation when the clock reaches Timeout.
	''' </summary>
	Public Class SchedulerTimeoutException
		Inherits Exception
	End Class
End Namespace
