Namespace CPUScheduling
	''' <summary>
	''' One continuous stretch of the timeline; Process is Nothing for idle stretches.
	''' </summary>
	Public Class ProcessBlock
		''' <summary>
		''' Gets or sets the time when the process was first executed in the block.
		''' </summary>
		''' <returns></returns>
		Public Property StartTime As Integer

		''' <summary>
		''' Gets or sets the duration of execution.
		''' </summary>
		''' <returns></returns>
		Public Property BurstTime As Integer

		''' <summary>
		''' Gets the time when the process was last executed.
		''' </summary>
		''' <remarks></remarks>
		Public ReadOnly Property EndTime As Integer
			Get
				' Exclusive end: StartTime 3 and BurstTime 4 give 7, where the next block starts.
				Return StartTime + BurstTime
			End Get
		End Property

		''' <summary>
		''' Gets or sets the process executed during the block.
		''' </summary>
		''' <returns></returns>
		Public Property Process As Process

	End Class
End Namespace
