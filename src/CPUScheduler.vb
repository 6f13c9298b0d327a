' Simulates CPU scheduling with one shared ready queue and one current process. Each public step
' raises its own event, and Tick also advances an integer clock. Subclasses change only
' CheckReadyQueue, which picks or swaps the running process. Round robin rotates the running
' process after a time quantum. The comparer-based schedulers keep the queue sorted and may
' preempt when the queue head outranks the running process.
Namespace CPUScheduling
Public Class CPUScheduler

    ''' <summary>
    ''' Starts as a List in insertion order; ComparerScheduler replaces it with a SortedSet, so its
    ''' enumeration follows the comparer.
    ''' </summary>
    Public Property ReadyQueue As ICollection(Of Process)
    Public Property CurrentProcess As Process
    Public Property CurrentTimestamp As Integer

    Public Sub New()
        ReadyQueue = New List(Of Process)()
    End Sub

    ''' <summary>
    ''' Stays False unless set; RoundRobinScheduler sets it, and ComparerScheduler checks it before
    ''' preempting.
    ''' </summary>
    Public Property IsPreemptive() As Boolean
    
    Public Overridable Sub EnqueueToReadyQueue(p As Process)
        ReadyQueue.Add(p)
    End Sub

    Public Overridable Sub CheckCurrentProcess()
        OnCurrentProcessChecking(EventArgs.Empty)
    End Sub

    Public Overridable Sub CheckReadyQueue()
        OnReadyQueueChecking(EventArgs.Empty)
        ' Only an idle CPU gets filled here; this base version never replaces a running process.
        If CurrentProcess Is Nothing AndAlso Not ReadyQueue.IsEmpty() Then
            CurrentProcess = ReadyQueue.Dequeue()
        End If
    End Sub

    Public Overridable Sub Process()
        OnProcessing(EventArgs.Empty)
    End Sub

    Public Overridable Sub Tick()
        OnTicking(EventArgs.Empty)
        ' The clock increments after Ticking fires, so handlers see the timestamp of the tick that
        ' is ending.
        CurrentTimestamp += 1
    End Sub


    Protected Overridable Sub OnCurrentProcessChecking(e As EventArgs)
        RaiseEvent CurrentProcessChecking(Me, e)
    End Sub

    Protected Overridable Sub OnReadyQueueChecking(e As EventArgs)
        RaiseEvent ReadyQueueChecking(Me, e)
    End Sub

    Protected Overridable Sub OnProcessing(e As EventArgs)
        RaiseEvent Processing(Me, e)
    End Sub

    Protected Overridable Sub OnTicking(e As EventArgs)
        RaiseEvent Ticking(Me, e)
    End Sub

    Public Event CurrentProcessChecking As CurrentProcessCheckingEventHandler
    Public Event ReadyQueueChecking As ReadyQueueCheckingEventHandler
    Public Event Processing As ProcessingEventHandler
    Public Event Ticking As TickingEventHandler

    Public Delegate Sub CurrentProcessCheckingEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub ReadyQueueCheckingEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub ProcessingEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub TickingEventHandler(sender As Object, e As EventArgs)

End Class

Public Class RoundRobinScheduler
    Inherits CPUScheduler

    Public Property TimeQuantum As Integer = 1
    ''' <summary>
    ''' Counts the checks the current process has spent in its quantum.
    ''' </summary>
    Private tqIndex As Integer = 0

    Public Sub New()
        IsPreemptive = True
    End Sub

    Public Overrides Sub CheckReadyQueue()
        OnReadyQueueChecking(EventArgs.Empty)

        If CurrentProcess Is Nothing Then
            If Not ReadyQueue.IsEmpty() Then
                CurrentProcess = ReadyQueue.Dequeue()
                tqIndex = 1
            End If
        Else
            ' With TimeQuantum 2, a dispatch sets tqIndex to 1 and the next check makes it 2. The
            ' check after that resets it to 0, rotates, then adds 1, so each process holds the CPU
            ' for two checks. If the queue is empty, the running process keeps the CPU and starts
            ' a fresh quantum.
            If tqIndex >= TimeQuantum Then
                tqIndex = 0
                If Not ReadyQueue.IsEmpty() Then
                    Dim p As Process = CurrentProcess
                    CurrentProcess = ReadyQueue.Dequeue()
                    ' The preempted process goes to the back of the queue, which gives the
                    ' rotation its round robin order.
                    ReadyQueue.Add(p)
                End If
            End If
            tqIndex += 1
        End If

    End Sub

End Class

Public Class ComparerScheduler
    Inherits CPUScheduler

    Private _Comparer As IComparer(Of Process)

    Public ReadOnly Property Comparer As IComparer(Of Process)
        Get
            Return _Comparer
        End Get
    End Property

    Public Sub New(comparer As IComparer(Of Process))
        Me._Comparer = comparer
        ' SortedSet ignores an Add whose item compares equal to one it already holds, so the
        ' comparers settle ties through the base comparison.
        ReadyQueue = New SortedSet(Of Process)(Me._Comparer)
    End Sub

    Public Overrides Sub CheckReadyQueue()
        OnReadyQueueChecking(EventArgs.Empty)

        If CurrentProcess Is Nothing Then
            If Not ReadyQueue.IsEmpty() Then
                CurrentProcess = ReadyQueue.Dequeue()
            End If
        ElseIf Not ReadyQueue.IsEmpty() AndAlso IsPreemptive Then
            ' A positive result means the running process sorts after the queue head. For example,
            ' remaining times of 5 versus 3 give 2, so the head takes the CPU.
            If Comparer.Compare(CurrentProcess, ReadyQueue.First) > 0 Then
                Dim p As Process = CurrentProcess
                CurrentProcess = ReadyQueue.Dequeue()
                ReadyQueue.Add(p)
            End If
        End If

    End Sub

End Class

Public Class ShortestJobFirstScheduler
    Inherits ComparerScheduler

    Public Sub New()
        MyBase.New(New ProcessRemainingTimeComparer())
    End Sub

End Class

Public Class ProcessRemainingTimeComparer
    Inherits ProcessOrderComparer

    Public Overrides Function Compare(x As Process, y As Process) As Integer
        ' Processes with less remaining CPU time sort first.
        Dim res As Integer = x.RemainingCPUTime - y.RemainingCPUTime
        If res = 0 Then
            Return MyBase.Compare(x, y)
        Else
            Return res
        End If
    End Function

End Class

Public Class PriorityScheduler
    Inherits ComparerScheduler

    Private _IsInverted As Boolean

    Public ReadOnly Property IsInverted As Boolean
        Get
            Return _IsInverted
        End Get
    End Property

    Public Sub New()
        MyBase.New(New ProcessPriorityComparer())
    End Sub

    Public Sub New(inverted As Boolean)
        MyBase.New(New ProcessPriorityComparer With {.IsInverted = inverted})
        ' The parameterless constructor leaves this False, matching its comparer.
        _IsInverted = inverted
    End Sub

End Class

Public Class ProcessPriorityComparer
    Inherits ProcessOrderComparer

    Public Property IsInverted As Boolean

    Public Overrides Function Compare(x As Process, y As Process) As Integer
        ' Lower Priority sorts first; for example, 1 versus 4 gives -3. Inverting makes that 3, so
        ' higher values sort first instead.
        Dim res = x.Priority - y.Priority
        If IsInverted Then
            res = -res
        End If
        If res = 0 Then
            Return MyBase.Compare(x, y)
        Else
            Return res
        End If
    End Function

End Class

End Namespace
