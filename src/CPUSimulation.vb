' Drives a scheduler through a discrete-time run over a fixed set of processes and records the
' outcome in Result. Scheduler must be assigned before Initialize, which hooks three scheduler
' events and resets each process's order, comparer, remaining time and waiting count. Each
' StepSimulation enqueues arrivals, lets the scheduler check its current process and ready queue,
' snapshots every process into a CPUSchedulerState, runs one processing step, and closes an
' execution block when the running process changes. Tick then advances the scheduler clock, and
' HasEnded stops the loop once all processes have terminated or Timeout is reached.
Imports System.Collections.Generic
Imports System.Linq

Namespace CPUScheduling
	Public Class CPUSimulation
		Public Property Result As New CPUSimulationResult
		Public Property Processes As ICollection(Of Process)
		Public Property Timeout As Integer
		Public Property Scheduler As CPUScheduler

		''' <summary>
		''' The process whose execution block is being timed and the timestamp that block began;
		''' compared by reference with the scheduler's current process to detect a switch.
		''' </summary>
		Private CurrentProcess As Process
		Private currentProcessStartTime As Integer

		Public Sub New(ByVal prcol As ICollection(Of Process), ByVal timeout As Integer)
			Processes = prcol
			Me.Timeout = timeout
		End Sub

		Public Sub Initialize()
			' A current process with zero remaining time is moved to the terminated list, and the
			' scheduler's current slot is cleared so another process can be picked.
			AddHandler Scheduler.CurrentProcessChecking, Sub()
														 If Scheduler.CurrentProcess IsNot Nothing Then
															 If Scheduler.CurrentProcess.RemainingCPUTime = 0 Then
																 Dim p = Scheduler.CurrentProcess
																 Scheduler.CurrentProcess = Nothing
																 Me.Result.TerminatedProcesses.Add(p)
															 End If
														 End If
													 End Sub
			AddHandler Scheduler.Processing, Sub()
												 If Scheduler.CurrentProcess IsNot Nothing Then
													 Scheduler.CurrentProcess.RemainingCPUTime -= 1
												 End If
											 End Sub
			AddHandler Scheduler.Ticking, Sub()
											  ' Add waiting time.
											  For Each prc In Scheduler.ReadyQueue
												  ' Processes absent from the dictionary get an entry
												  ' starting at 1 instead of failing.
												  Try
													  Result.WaitingTime(prc) += 1
												  Catch ex As KeyNotFoundException
													  Result.WaitingTime.Add(prc, 1)
												  End Try
											  Next
										  End Sub

			' Order starts at 0 and follows the collection's enumeration order, so the first
			' process gets 0, the next 1, and so on.
			Dim order As Integer
			Dim pc = New ProcessOrderComparer()

			For Each pr In Processes
				pr.Order = order
				pr.CustomComparer = pc
				pr.RemainingCPUTime = pr.CPUTime
				order += 1
				' Seeding 0 for every process keeps the WaitingTime lookup in StepSimulation from
				' throwing for processes that have not waited yet.
				Result.WaitingTime(pr) = 0
			Next

			CurrentProcess = Nothing
			currentProcessStartTime = 0
		End Sub

		''' <summary>
		''' Executes the next step in the simulation and returns a statistic object for it.
		''' </summary>
		''' <returns></returns>
		Public Function StepSimulation() As CPUSchedulerState

			'''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' First, queue all processes which arrived at the current time.
			For Each p In Processes
				' Arrival needs an exact match with the current timestamp, so a process is
				' enqueued only on the step whose clock equals its ArrivalTime.
				If p.ArrivalTime = Scheduler.CurrentTimestamp Then
					Scheduler.EnqueueToReadyQueue(p)
				End If
			Next

			''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Before starting a scheduling tick, check for pre-emption.
			Scheduler.CheckCurrentProcess()
			Scheduler.CheckReadyQueue()

			''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Make a copy of the state of the next queues to serve as the report for this tick.
			Dim pstateMapping As New Dictionary(Of Process, ProcessState)

			For Each p As Process In Processes
				' Values are copied into new ProcessState objects, so later ticks do not change
				' states already reported; processes not current, queued or terminated keep the
				' default Status.
				pstateMapping.Add(p, New ProcessState With {
					.Process = p,
					.RemainingCPUTime = p.RemainingCPUTime,
					.WaitingTime = Result.WaitingTime(p)
				})
			Next

			Dim cp As ProcessState = Nothing
			If Scheduler.CurrentProcess IsNot Nothing Then
				cp = pstateMapping(Scheduler.CurrentProcess)
				cp.Status = ProcessStatus.Current
			End If

			Dim readyq As New List(Of ProcessState)
			For Each p As Process In Scheduler.ReadyQueue
				pstateMapping(p).Status = ProcessStatus.Queued
				readyq.Add(pstateMapping(p))
			Next

			Dim termp As New List(Of ProcessState)
			For Each p As Process In Result.TerminatedProcesses
				pstateMapping(p).Status = ProcessStatus.Terminated
				termp.Add(pstateMapping(p))
			Next

			Dim state As New CPUSchedulerState With {
				.CurrentProcessState = cp,
				.ReadyQueue = readyq,
				.TerminatedProcesses = termp,
				.Timestamp = Scheduler.CurrentTimestamp
			}

			''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Perform a scheduling tick, updating the CPU time for the relevant processes.
			Dim timesnap As New Dictionary(Of Process, Integer)
			For Each p In Processes
				timesnap.Add(p, p.RemainingCPUTime)
			Next
			Scheduler.Process()

			''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
			' Add any executed processes to the execution graph.
			If Scheduler.CurrentTimestamp = 0 Then
				CurrentProcess = Scheduler.CurrentProcess
			Else
				' The block is closed only on a change. Example: A runs on steps 0 to 2 and B
				' becomes current at step 3, giving a block for A with StartTime 0 and BurstTime
				' 3, and B's block then starts at 3.
				If Not CurrentProcess Is Scheduler.CurrentProcess Then
					Result.ExecutedProcessGraph.Add(New ProcessBlock With {
						.StartTime = currentProcessStartTime,
						.BurstTime = Scheduler.CurrentTimestamp - currentProcessStartTime,
						.Process = CurrentProcess
					})

					CurrentProcess = Scheduler.CurrentProcess
					currentProcessStartTime = Scheduler.CurrentTimestamp
				End If
			End If


			Return state
		End Function

		Public Sub Tick()
			Scheduler.Tick()
		End Sub

		Public Function HasEnded() As Boolean
			' Either condition ends the run, whichever comes first.
			Return Processes.Count = Result.TerminatedProcesses.Count OrElse Scheduler.CurrentTimestamp >= Timeout
		End Function


	End Class
End Namespace
