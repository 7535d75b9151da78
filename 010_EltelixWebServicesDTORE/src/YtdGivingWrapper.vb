' Returns one year-to-date giving total as a Double on top of ServiceCallResponseWrapper;
' YTDGiving is written even when 0.
Imports System.Runtime.Serialization

<DataContract([Namespace]:="http://eltelix.com/")> _
Public NotInheritable Class YtdGivingWrapper
	Inherits ServiceCallResponseWrapper

	Public Sub New()
		YTDGiving = 0
	End Sub

	Private _YTDGiving As Double
	<DataMember(Name:="YTDGiving")> _
	Public Property YTDGiving() As Double
		Get
			Return Me._YTDGiving
		End Get
		Set(ByVal value As Double)
			Me._YTDGiving = value
		End Set
	End Property


End Class
