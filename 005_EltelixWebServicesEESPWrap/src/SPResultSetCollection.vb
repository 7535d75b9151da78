' Holds the result sets of one stored-procedure call, one Array of rows per slot, and exposes them
' as a collection whose items are those row arrays. A derived class sizes the slot array through
' the constructor, a data-access routine fills each slot with InitResultSet, and CloneResult gives
' a copy that shares no arrays or cloneable rows with the original.
Imports Microsoft.VisualBasic

<Serializable()> _
Public MustInherit Class SPResultSetCollection
	Implements ICloneable, ICollection

#Region "Class Level Fields"

	''' <summary>
	''' One entry per result set; an entry stays Nothing until InitResultSet fills it.
	''' </summary>
	Protected moResults() As Array

#End Region

#Region "construction"

	''' <summary>
	''' The argument is an upper bound, not a count: 2 gives three slots, indexes 0 to 2.
	''' </summary>
	Protected Sub New(ByVal iResultCountUbound As Int32)

		ReDim moResults(iResultCountUbound)

	End Sub

	Friend Sub InitResultSet(ByVal index As Int32, ByVal oResults As Array)
		moResults(index) = oResults

	End Sub
#End Region

#Region "ICloneable"

	Protected Function CloneResult() As SPResultSetCollection

		'copy each result set and clone each of its rows so the
		'copy shares no rows with the original
		Dim out As SPResultSetCollection = _
		 CType(Me.MemberwiseClone(), SPResultSetCollection)
		If moResults IsNot Nothing Then
			' MemberwiseClone left out.moResults pointing at the original array, so it is replaced
			' here before any slot is changed.
			out.moResults = CType(moResults.Clone(), Array())
			Dim i As Int32
			For i = 0 To UBound(out.moResults)
				If out.moResults(i) IsNot Nothing Then
					Dim aRows As Array = CType(out.moResults(i).Clone(), Array)
					Dim j As Int32
					For j = 0 To aRows.Length - 1
						Dim oRow As ICloneable = TryCast(aRows.GetValue(j), ICloneable)
						' Rows that are not ICloneable stay shared with the original.
						If oRow IsNot Nothing Then aRows.SetValue(oRow.Clone(), j)
					Next
					out.moResults(i) = aRows
				End If
			Next
		End If
		Return out

	End Function

	Private Function Clone() As Object Implements System.ICloneable.Clone
		Return CloneResult()
	End Function

#End Region

#Region "ICollection Implementation"

	Private Sub CopyTo(ByVal array As Array, ByVal index As Int32) Implements System.Collections.ICollection.CopyTo
		moResults.CopyTo(array, index)
	End Sub

	''' <summary>
	''' Counts result sets, not rows, and includes slots that are still Nothing.
	''' </summary>
	Public ReadOnly Property Count() As Int32 Implements System.Collections.ICollection.Count
		Get
			Return moResults.Length
		End Get
	End Property

	Private ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
		Get
			Return moResults.IsSynchronized
		End Get
	End Property

	Private ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
		Get
			Return moResults.SyncRoot
		End Get
	End Property

#End Region

#Region "IEnumerable"

	Private Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		Return moResults.GetEnumerator
	End Function

#End Region

End Class
