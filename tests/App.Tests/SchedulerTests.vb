Namespace CPUScheduling
	Public Class SchedulerTests

		' Each process is "name:arrival:cpu[:priority]".
		Private Shared Function Processes(ParamArray specs As String()) As List(Of Process)
			' Splits each spec on colons; a spec without a fourth field gets Priority 0, so
			' "P1:0:2" becomes arrival 0, CPU time 2, priority 0.
			Return specs.Select(Function(s)
									Dim f = s.Split(":"c)
									Return New Process With {.Name = f(0), .ArrivalTime = CInt(f(1)), .CPUTime = CInt(f(2)), .Priority = If(f.Length > 3, CInt(f(3)), 0)}
								End Function).ToList()
		End Function

		Private Shared Function Run(scheduler As CPUScheduler, processes As List(Of Process)) As SimulatorResult
			' Runs a fresh simulator over the given list, so no state carries over between tests.
			Return New CPUSimulator With {.Processes = processes}.RunSimulation(scheduler)
		End Function

		Private Shared Function Timeline(result As SimulatorResult) As String
			' A block with no process prints as "idle", so a gap between arrivals shows up as, for
			' example, "idle 3-5".
			Return String.Join(" ", result.Result.ExecutedProcessGraph.Select(
				Function(b) If(b.Process Is Nothing, "idle", b.Process.Name) & " " & b.StartTime & "-" & b.EndTime))
		End Function

		Private Shared Function Waiting(result As SimulatorResult, processes As List(Of Process)) As String
			' Waiting times come out in the order of the input list, not the order in which the
			' processes ran.
			Return String.Join(" ", processes.Select(Function(p) result.Result.WaitingTime(p)))
		End Function

		Private Shared Function Names(states As IEnumerable(Of ProcessState)) As String
			Return String.Join(",", states.Select(Function(s) s.Process.Name))
		End Function

		<Fact>
		Public Sub FirstComeFirstServedRunsInArrivalOrderAndRecordsEachTick()
			Dim ps = Processes("P1:0:2", "P2:1:1", "P3:5:2")
			Dim result = Run(New CPUScheduler(), ps)

			' P2 arrives at 1 but starts at 2, so it waits 1. P3 arrives at 5, after the processor
			' has been idle from 3.
			Assert.Equal("P1 0-2 P2 2-3 idle 3-5 P3 5-7", Timeline(result))
			Assert.Equal("0 1 0", Waiting(result, ps))
			' Range(0, 8) yields 0 through 7, so one state is expected for every tick up to and
			' including the last finish at 7.
			Assert.Equal(Enumerable.Range(0, 8), result.StateTable.Select(Function(s) s.Timestamp))
			Dim tick1 = result.StateTable(1)
			Assert.Equal("P1", tick1.CurrentProcessState.Process.Name)
			Assert.Equal(1, tick1.CurrentProcessState.RemainingCPUTime)
			Assert.Equal("P2", Names(tick1.ReadyQueue))
			Dim tick3 = result.StateTable(3)
			' At tick 3 nothing is running, and P1 and P2 appear in the terminated list with
			' Terminated status.
			Assert.Null(tick3.CurrentProcessState)
			Assert.Equal("P1,P2", Names(tick3.TerminatedProcesses))
			Assert.All(tick3.TerminatedProcesses, Sub(s) Assert.Equal(ProcessStatus.Terminated, s.Status))
		End Sub

		<Fact>
		Public Sub ShortestJobFirstRunsTheShortestWaitingJobWithoutPreempting()
			Dim ps = Processes("P1:0:3", "P2:1:4", "P3:2:1", "P4:10:1")
			Dim result = Run(New ShortestJobFirstScheduler(), ps)

			' At 3, P3 (length 1) is picked before P2 (length 4). P2 waits 4 - 1 = 3, and P3 waits
			' 3 - 2 = 1.
			Assert.Equal("P1 0-3 P3 3-4 P2 4-8 idle 8-10 P4 10-11", Timeline(result))
			Assert.Equal("0 3 1 0", Waiting(result, ps))
		End Sub

		<Fact>
		Public Sub ShortestRemainingTimeFirstPreemptsForAShorterArrival()
			Dim ps = Processes("P1:0:4", "P2:1:2", "P3:9:1")
			Dim result = Run(New ShortestJobFirstScheduler With {.IsPreemptive = True}, ps)

			' At 1, P1 has 3 units left and P2 needs 2, so P2 takes over. P1 waits from 1 to 3, a
			' total of 2.
			Assert.Equal("P1 0-1 P2 1-3 P1 3-6 idle 6-9 P3 9-10", Timeline(result))
			Assert.Equal("2 0 0", Waiting(result, ps))
		End Sub

		<Fact>
		Public Sub RoundRobinSwapsWhenTheQuantumExpires()
			Dim ps = Processes("P1:0:3", "P2:1:3", "P3:8:1")
			Dim result = Run(New RoundRobinScheduler With {.TimeQuantum = 2}, ps)

			' P1 waits 2 to 4 = 2. P2 waits 1 to 2 and then 4 to 5, a total of 2.
			Assert.Equal("P1 0-2 P2 2-4 P1 4-5 P2 5-6 idle 6-8 P3 8-9", Timeline(result))
			Assert.Equal("2 2 0", Waiting(result, ps))
		End Sub

		<Theory>
		<InlineData(False, False, "P1 0-2 P3 2-3 P2 3-4 idle 4-6 P4 6-8")>
		<InlineData(False, True, "P1 0-2 P2 2-3 P3 3-4 idle 4-6 P4 6-8")>
		<InlineData(True, False, "P1 0-1 P3 1-2 P2 2-3 P1 3-4 idle 4-6 P4 6-8")>
		<InlineData(True, True, "P1 0-2 P2 2-3 P3 3-4 idle 4-6 P4 6-8")>
		Public Sub PriorityRunsLowerValuesFirstUnlessInverted(preemptive As Boolean, inverted As Boolean, expected As String)
			' Priorities are P3=1, P2=3 and P1=5. Inverted runs P2 before P3. When preemptive and
			' not inverted, P3 displaces P1 at 1. When preemptive and inverted, P1's 5 keeps the
			' processor.
			Dim ps = Processes("P1:0:2:5", "P2:1:1:3", "P3:1:1:1", "P4:6:2:9")
			Dim result = Run(New PriorityScheduler(inverted) With {.IsPreemptive = preemptive}, ps)

			Assert.Equal(expected, Timeline(result))
		End Sub

		<Fact>
		Public Sub ReachingTheTimeoutThrows()
			' With P2 given arrival -1 and a Timeout of 20, the run is expected to throw rather
			' than return.
			Dim simulator As New CPUSimulator With {.Processes = Processes("P1:0:1", "P2:-1:1"), .Timeout = 20}

			Assert.Throws(Of SchedulerTimeoutException)(Sub() simulator.RunSimulation(New CPUScheduler()))
		End Sub

		<Fact>
		Public Sub EveryRecordedStateIsEchoedOnce()
			Dim simulator As New CPUSimulator With {.Processes = Processes("P1:0:2", "P2:3:1")}
			Dim echoed As New List(Of CPUSchedulerState)
			AddHandler simulator.SchedulerStateEchoed, Sub(sender, e) echoed.Add(e.State)

			Dim result = simulator.RunSimulation(New CPUScheduler())

			' Sequence equality checks both the count and the order, so each recorded state must
			' be raised exactly once and in order.
			Assert.Equal(result.StateTable, echoed)
		End Sub

		<Fact>
		Public Sub TiesKeepTheRunningProcessAndLoseNoWaitingOne()
			' Equal remaining time: P1 keeps the processor, and P2 and P3 both stay queued.
			Dim ps = Processes("P1:0:3", "P2:1:2", "P3:1:2")
			Dim srtf = Run(New ShortestJobFirstScheduler With {.IsPreemptive = True}, ps)
			' At 1, P2 and P3 each need 2, which equals P1's remaining 2, so P1 is not preempted.
			Assert.Equal("P1 0-3 P2 3-5 P3 5-7", Timeline(srtf))

			' An expired quantum with nobody waiting goes on with the same process.
			Dim rr = Run(New RoundRobinScheduler With {.TimeQuantum = 1}, Processes("P1:0:3"))
			' With a quantum of 1, the block still shows as one span 0-3.
			Assert.Equal("P1 0-3", Timeline(rr))
		End Sub

	End Class
End Namespace
