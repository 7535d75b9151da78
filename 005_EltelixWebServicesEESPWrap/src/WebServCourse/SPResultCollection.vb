' Gives typed access to the result sets of the WebServCourse wrapper. The base collection holds
' each set as an array in moResults, and each ResultSet property casts one slot back to its row
' type, from slot 0 as ResultRow() up to slot 5 as ResultRow5(). Clone recasts the base
' CloneResult.
Option Strict On
Option Explicit On


Namespace WebServCourse


	<Serializable()> _
	Public NotInheritable Class SPResultCollection
		Inherits SPResultSetCollection

		''' <summary>
		''' Friend, so only code in this assembly creates the collection.
		''' </summary>
		Friend Sub New()
			MyBase.New(5)
		End Sub

		Public ReadOnly Property ResultSet() As ResultRow()
			Get
				Return CType(moResults(0), ResultRow())
			End Get
		End Property


		Public ReadOnly Property ResultSet1() As ResultRow1()
			Get
				Return CType(moResults(1), ResultRow1())
			End Get
		End Property


		Public ReadOnly Property ResultSet2() As ResultRow2()
			Get
				Return CType(moResults(2), ResultRow2())
			End Get
		End Property


		Public ReadOnly Property ResultSet3() As ResultRow3()
			Get
				Return CType(moResults(3), ResultRow3())
			End Get
		End Property


		Public ReadOnly Property ResultSet4() As ResultRow4()
			Get
				Return CType(moResults(4), ResultRow4())
			End Get
		End Property


		Public ReadOnly Property ResultSet5() As ResultRow5()
			Get
				Return CType(moResults(5), ResultRow5())
			End Get
		End Property


		Public Function Clone() As SPResultCollection
			Return CType(CloneResult, SPResultCollection)
		End Function

	End Class

End Namespace
