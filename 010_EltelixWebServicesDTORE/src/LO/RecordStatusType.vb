' Values are implicit by position: Success 0, FatalError 1, TransitError 2.
Option Strict On
Option Explicit On

Namespace LO

	Public Enum RecordStatusType

		Success
		FatalError
		TransitError

	End Enum

End Namespace
