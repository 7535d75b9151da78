Namespace LO.Data
	''' <summary>
	''' Class to define commonly used constants.
	''' </summary>
	Public Class Constants
		''' <summary>
		''' Fixed type identifiers. Their text, including its mixed letter case, must stay exactly
		''' as written.
		''' </summary>
		Public Const ConstituentTransactionType As String = "DCEAFCC7-0290-488e-A194-953DE66D6AAB"
		Public Const GiftTransactionType As String = "9DC7AD6E-BDAD-4704-A719-4610D665B33A"
		Public Const RecurringGiftTransactionType As String = "AB511C88-DD37-4CE6-9E99-18F7E370AAE5"
		Public Const EventRegistrationTransactionType As String = "F15C00B4-E4AA-45cb-BF13-BF3B58D340F1"
		Public Const EventAttendeeTransactionType As String = "AB013425-5D81-4130-B123-E0C0C0F2901C"
		Public Const CalendarEventTransactionType As String = "C35B3AFF-E7F3-4940-9F22-914A61982D6F"

		''' <summary>
		''' The name of the gift attribute that holds the online gift id, so it must match that
		''' attribute's name in RE.
		''' </summary>
		Public Const ATTR_LUMINATEGIFTID = "Luminate Online Gift ID" ' For storing the id into the RE gift.

	End Class
End Namespace
