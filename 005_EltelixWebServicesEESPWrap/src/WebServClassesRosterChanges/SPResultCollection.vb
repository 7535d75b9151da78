' Exposes this namespace's result sets as typed arrays by casting the base moResults slots at
' fixed indexes, and copies itself through the base CloneResult.
Namespace WebServClassesRosterChanges
<Serializable()> _
Public NotInheritable Class SPResultCollection
  Inherits SPResultSetCollection

  ''' <summary>
  ''' Friend, so only code in this assembly creates instances.
  ''' </summary>
  Friend Sub New()
    MyBase.New(2)
  End Sub

	Public ReadOnly Property ResultSet() As ResultRow()
  	Get
	    Return DirectCast(moResults(0), ResultRow())
  	End Get
  End Property

  Public ReadOnly Property ResultSet1() As ResultRow1()
  	Get
	    Return DirectCast(moResults(1), ResultRow1())
  	End Get
  End Property

  Public ReadOnly Property ResultSet2() As ResultRow2()
  	Get
	    Return DirectCast(moResults(2), ResultRow2())
  	End Get
  End Property

  Public Function Clone() As SPResultCollection
    Return DirectCast(CloneResult(), SPResultCollection)
  End Function

End Class
End Namespace
