Option Strict On
Option Explicit On

''' <summary>
''' Members are declared out of numeric order. Only the explicit values matter, so reordering is
''' harmless, but changing a value is not.
''' </summary>
Public Enum AttributeDataType

	Text = 1
	[Boolean] = 5
	[Date] = 3
	Number = 2
	Table = 6
	Currency = 4
	Constituent = 7
	FuzzyDate = 8
	' 001 tests for this name beside Date; no other value is known for it.
	DateTime = [Date]

End Enum
