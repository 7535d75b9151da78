' Flag bits combinable with Or; None is zero, meaning no limit.
Option Strict On
Option Explicit On

<Flags()> _
Public Enum CfaLimits
	None = 0
	Campaign = 1
	Fund = 2
	Appeal = 4
End Enum
