' Collection helpers: Dequeue removes and returns the first enumerated item, throwing
' ArgumentException for null or empty input; IsEmpty tests by attempting one enumeration step;
' AddRange adds items one at a time.
Imports System.Runtime.CompilerServices
Imports System.Collections.Generic
Imports System.Linq

Namespace CPUScheduling
	Module ExtensionMethods
		<Extension()>
		Public Function Dequeue(Of T)(ByVal list As ICollection(Of T)) As T
			If list Is Nothing OrElse list.IsEmpty Then
				Throw New ArgumentException
			End If
			Dim item As T = list.First
			list.Remove(item)

			Return item
		End Function

		<Extension()>
		Public Function IsEmpty(ByVal arr As System.Collections.IEnumerable) As Boolean
			For Each element In arr
				Return False
			Next

			Return True
		End Function

		<Extension()>
		Public Sub AddRange(Of T)(ByVal col As ICollection(Of T), ByVal items As IEnumerable(Of T))
			For Each item In items
				col.Add(item)
			Next
		End Sub

	End Module
End Namespace
