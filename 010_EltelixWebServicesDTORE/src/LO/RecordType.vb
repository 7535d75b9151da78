Option Strict On
Option Explicit On

Namespace LO

	''' <summary>
	''' No member is 0, so an unset field of this type holds a value that names no member.
	''' </summary>
	Public Enum RecordType

		[Constituent] = 1
		Gift = 2
		RecurringGift = 3
		TeamRaiserRegistration = 4
		EventAttendee = 5

		' Names the LO facade (001) uses for the same record types.
		Constituents = [Constituent]
		Payments = Gift
		PaymentPlans = RecurringGift
		TeamRaiser = TeamRaiserRegistration
		CorporateEventAttendee = EventAttendee

	End Enum

End Namespace
