' Declares one call that turns a session context into the scorecard service's
' GetScorecardDataResponse.
Imports DES.ScorecardGeneratorReference
Namespace ScorecardGenerator
    <CLSCompliant(False)> _
    Public Interface IGeneratorManager

        Function GetScorecardData(ByVal sc As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext) As DES.ScorecardGeneratorReference.GetScorecardDataResponse

    End Interface

End Namespace
