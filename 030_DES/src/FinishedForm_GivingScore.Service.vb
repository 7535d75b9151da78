Partial Friend Class FinishedForm_GivingScore

    ''' <summary>The Giving Score service whose update has finished.</summary>
    Private _service As GivingScore

End Class
