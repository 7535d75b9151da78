' Values are implicit from 0 by position; inserting members renumbers later ones.
Option Strict On
Option Explicit On

Namespace LO

	Public Enum RecordAction

		Initial
		Add
		Update
		[Delete]
		Merge

	End Enum

End Namespace
