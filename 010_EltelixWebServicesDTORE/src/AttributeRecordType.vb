' Numeric codes for the kinds of record an attribute belongs to; each value is set explicitly, so
' reordering members changes no code.
Option Strict On
Option Explicit On

Public Enum AttributeRecordType

	Constituent = 1
	Gift = 2
	Action = 3
	Education = 4
	[Event] = 5
	EventGuest = 6
	Campaign = 7
	Fund = 10
	Appeal = 8
	Package = 11
	Address = 12
	Job = 13
	Membership = 14
	IndividualRelationship = 15
	OrganizationRelationship = 16
	Financial = 17
	Proposal = 18

End Enum
