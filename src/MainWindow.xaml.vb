' Keeps an in-memory list of processes that the user builds by adding fixed or random entries,
' deleting, clearing and sorting them by arrival time. It then runs a CPUSimulator over that list
' with the scheduler chosen by the radio buttons, and shows the executed process graph, the state
' table and the average times on the run tab. The list is a plain List, so every change to it is
' followed by Items.Refresh. Small value holders and a positive-integer validation rule serve the
' XAML.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Globalization

Namespace CPUScheduling
Partial Public Class MainWindow

    ' Created with the fields, since the CanExecute handlers may run inside InitializeComponent.
    Private processes As New List(Of Process)
    Private rnd As New Random
    Private arrivalTimeSortDescription As New ComponentModel.SortDescription("ArrivalTime", ComponentModel.ListSortDirection.Ascending)

    Public Sub New()
        InitializeComponent()
        ' The list box reads this same list object, which raises no change notifications, so each
        ' edit to it needs Items.Refresh to show.
        ProcessesListBox.ItemsSource = processes
    End Sub

    Private Sub AddProcess() Handles AddButton.Click
        ' The name comes from the current count, so names can repeat: deleting P2 from P1..P3
        ' leaves two items, and the next one added is P3 again.
        processes.Add(New Process With {.Name = "P" & (processes.Count + 1), .ArrivalTime = 0, .CPUTime = 1, .Priority = 8})
        ProcessesListBox.Items.Refresh()
    End Sub

    Private Sub AddRandomProcess() Handles AddRandomButton.Click
        ' Arrival times fall in 0..14, CPU times in 1..11 and priorities in 1..14, since Next
        ' excludes its upper bound.
        processes.Add(New Process With {.Name = "P" & (processes.Count + 1), .ArrivalTime = rnd.Next(15), .CPUTime = rnd.Next(1, 12), .Priority = rnd.Next(1, 15)})
        ProcessesListBox.Items.Refresh()
    End Sub

    Private Sub AlgorithmNextButton_Click() Handles AlgorithmNextButton.Click
        MainTabControl.SelectedItem = ProcessTabItem
    End Sub

    Private Sub DeleteProcess()
        processes.Remove(DirectCast(ProcessesListBox.SelectedItem, Process))
        ProcessesListBox.Items.Refresh()
    End Sub

    Private Sub CanDeleteProcess(sender As Object, e As CanExecuteRoutedEventArgs)
        ' The handler can run while InitializeComponent is still creating the controls; while the
        ' list box is Nothing, CanExecute keeps its default of False.
        If ProcessesListBox IsNot Nothing Then
            e.CanExecute = ProcessesListBox.SelectedIndex <> -1
        End If
    End Sub

    Private Sub ClearProcesses()
        processes.Clear()
        ProcessesListBox.Items.Refresh()
    End Sub

    Private Sub CanClearProcesses(sender As Object, e As CanExecuteRoutedEventArgs)
        e.CanExecute = Not processes.IsEmpty
    End Sub

    Private Sub CanRunSimulation(sender As Object, e As CanExecuteRoutedEventArgs)
        e.CanExecute = Not processes.IsEmpty
    End Sub

    Private Sub RunProcessSimulation(sender As Object, e As ExecutedRoutedEventArgs)
        Dim scheduler As CPUScheduler
        ' When no radio button is checked, the plain CPUScheduler is used; SRTF is the SJF
        ' scheduler with preemption switched on.
        If SjfRadioButton.IsChecked Then
            scheduler = New ShortestJobFirstScheduler()
        ElseIf SrtfRadioButton.IsChecked Then
            scheduler = New ShortestJobFirstScheduler With {.IsPreemptive = True}
        ElseIf RoundRobinRadioButton.IsChecked Then
            scheduler = New RoundRobinScheduler With {.TimeQuantum = CType(FindResource("TimeQuantum"), IntegerSingleton).Value}
        ElseIf PriorityRadioButton.IsChecked Then
            scheduler = New PriorityScheduler(IsInvertedPriorityCheckBox.IsChecked) With {.IsPreemptive = IsPreemptivePriorityCheckBox.IsChecked}
        Else
            scheduler = New CPUScheduler()
        End If

        Dim simulatorResult As SimulatorResult
        Try
            ' Only a timeout is caught and reported, and it leaves the previous results on screen;
            ' any other exception propagates.
            simulatorResult = New CPUSimulator With {.Processes = processes}.RunSimulation(scheduler)
        Catch ex As SchedulerTimeoutException
            MessageBox.Show(Me, "The simulation timed out: a process never arrives (check for negative arrival times).", Title, MessageBoxButton.OK, MessageBoxImage.Warning)
            Return
        End Try

        DisplayProcessesItemsControl.ItemsSource = simulatorResult.Result.ExecutedProcessGraph
        RunTableItemsControl.ItemsSource = simulatorResult.StateTable
        ' Turnaround is the time spent waiting plus the time spent running.
        AverageWaitingTimeLabel.Content = "Average waiting time: " & processes.Average(Function(p) simulatorResult.Result.WaitingTime(p)).ToString("0.##")
        ' A process that waited 3 units and needs 5 CPU units has a turnaround of 8; the "0.##"
        ' format shows at most two decimals, so 3 prints as "3".
        AverageTurnaroundTimeLabel.Content = "Average turnaround time: " & processes.Average(Function(p) simulatorResult.Result.WaitingTime(p) + p.CPUTime).ToString("0.##")
        MainTabControl.SelectedItem = RunTabItem
    End Sub

    Private Sub AutoSelect(sender As Object, e As RoutedEventArgs)
        If TypeOf (sender) Is TextBox Then
            CType(sender, TextBox).SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Handles both Checked and Unchecked; clearing first means unchecking removes the arrival-time
    ''' sort.
    ''' </summary>
    Private Sub ArrivalTimeSortButton_Checked() Handles ArrivalTimeSortButton.Checked, ArrivalTimeSortButton.Unchecked
        ProcessesListBox.Items.SortDescriptions.Clear()
        If ArrivalTimeSortButton.IsChecked Then
            If Not ProcessesListBox.Items.SortDescriptions.Contains(arrivalTimeSortDescription) Then
                ProcessesListBox.Items.SortDescriptions.Add(arrivalTimeSortDescription)
            End If
        End If
    End Sub

End Class

''' <summary>
''' Wraps one value in a class so it can be declared as a resource and read back through
''' FindResource, as RunProcessSimulation does for "TimeQuantum".
''' </summary>
Public Class IntegerSingleton
    Public Property Value As Integer
End Class

Public Class DoubleSingleton
    Public Property Value As Double
End Class

Public Class PositiveIntegerValidationRule
    Inherits ValidationRule

    Public Overrides Function Validate(ByVal value As Object, ByVal cultureInfo As CultureInfo) As ValidationResult
        Try
            ' Input that does not parse throws and is reported as "Not an integer."; "0" parses
            ' but fails as "Not positive."
            Dim i = Integer.Parse(value)
            If i <= 0 Then
                Return New ValidationResult(False, "Not positive.")
            End If
            Return ValidationResult.ValidResult
        Catch ex As Exception
            Return New ValidationResult(False, "Not an integer.")
        End Try
    End Function

End Class
End Namespace
