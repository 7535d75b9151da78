' Extension methods that store, read and fill in event settings. Save requires an event ID and
' uses it to name a text stream. Before writing, it clears the gift default set unless overridden
' and drops every price whose participant count equals the default of 1. It then overwrites the
' stream with the settings serialized as XML. GetGiftDefaultSetToUse returns the overridden set or
' asks the database. GetPrice creates missing prices with that default count, so Save discards
' them unless callers change the count.
Imports Eltelix.WebServices.DTO.RE.Events
Imports Eltelix.WebServices.DTO
Imports System.Reflection
Imports System.Collections.Generic
Imports System.Linq
Imports PIA = Eltelix.PIA.RE7
Imports System.ComponentModel.DataAnnotations
Imports System.Data.SqlClient


Namespace Events

Friend Module Extensions

  Private DefaultParticipantCountForPrice As Integer = 1

  <System.Runtime.CompilerServices.Extension()> _
  Public Sub Save(ByVal settings As EventSettings, _
                  ByVal REContext As REContext)

    ' The event ID forms the stream name, so saving without it has no target.
    If Not settings.EventID.HasValue Then
      Throw New InvalidOperationException("EventID must be set before saving.")
    End If

    ' A null flag counts as not overridden here, matching GetGiftDefaultSetToUse.
    If settings.GiftDefaultSetOverridden Is Nothing OrElse _
       Not settings.GiftDefaultSetOverridden.Value Then

      settings.GiftDefaultSetId = Nothing

    End If

    Dim strStreamName As String = "Eltelix\System\WebServices\EventSettings\" & _
                                  settings.EventID.Value.ToString()
    Dim CDBT As PIA.RE7.REAPI.CDBTextStreams = Nothing
    Dim CDBTs As PIA.RE7.REAPI.CDBTextStream = Nothing

    Try

      If settings.Prices IsNot Nothing AndAlso settings.Prices.Count > 0 Then
        ' Walking backwards keeps RemoveAt from shifting entries not yet checked; with three
        ' prices, removing index 2 leaves 0 and 1 in place.
        For iCount As Integer = settings.Prices.Count - 1 To 0 Step -1
          If settings.Prices(iCount).ParticipantCount = _
            DefaultParticipantCountForPrice Then
            settings.Prices.RemoveAt(iCount)
          End If
        Next
      End If

      CDBT = New PIA.RE7.REAPI.CDBTextStreams
      CDBT.Init(REContext.ApiSessionContext)
      CDBTs = CDBT.OpenStream(strStreamName)
      ' Clearing first leaves only the new XML in the stream.
      CDBTs.Clear()
      CDBTs.WriteText(Eltelix.WebServices.Common.Utility.XmlSerializer.Serialize(settings))

    Finally

      ' The stream is closed before the collection that opened it.
      If CDBTs IsNot Nothing Then
        CDBTs.CloseDown()
        ComHelper.ReleaseComObject(CDBTs)
        CDBTs = Nothing
      End If

      If CDBT IsNot Nothing Then
        CDBT.CloseDown()
        ComHelper.ReleaseComObject(CDBT)
        CDBT = Nothing
      End If

    End Try

  End Sub

  <System.Runtime.CompilerServices.Extension()> _
  Public Function GetGiftDefaultSetToUse(ByVal settings As EventSettings, _
                                         ByVal REContext As REContext) As Integer

    If settings.GiftDefaultSetOverridden.HasValue AndAlso _
       settings.GiftDefaultSetOverridden.Value Then

      ' If overridden without an ID, execution reaches the end and the function returns Integer's
      ' default, 0.
      If settings.GiftDefaultSetId.HasValue Then
        Return settings.GiftDefaultSetId.Value
      End If

    Else

      Using conn As SqlConnection = REContext.GetDatabaseConnection()

        ' `.Value` throws when EventID is unset.
        Dim eventID As Integer = settings.EventID.Value
        Return EventRequest.GetEventDefaultSetFromDatabase(conn, eventID)

      End Using

    End If

  End Function

  <System.Runtime.CompilerServices.Extension()> _
  Public Function GetPrice(ByVal prices As List(Of EventPrice), _
                           ByVal unit As String) As EventPrice

    Dim price As EventPrice = prices.FirstOrDefault( _
      Function(x) x.Unit = unit)
    If price Is Nothing Then
      ' The new price is added to the caller's list, so later edits persist.
      price = New EventPrice() With { _
                    .Unit = unit, _
                    .ParticipantCount = DefaultParticipantCountForPrice}
      prices.Add(price)

    End If
    Return price
  End Function


End Module
End Namespace
