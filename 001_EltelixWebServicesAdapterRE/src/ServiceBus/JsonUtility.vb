Imports System
Imports System.Collections.Generic
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace ServiceBus

  ' The following classes are used to Deserialize the incoming Data object JSON values
  ' $ is used to represent the actual value when an array is not used.
  ' When an array is used #1, #2, ... are Fields on the Data object.
  ' { "Data" : { "@name" : "First Name", "$" : "Bob"}}
  ' { "Data" : { "@name" : "Phones", "Field" : [{ "@name" : "Phone", "$" : "123"}, "@name" : "Phone", "$" : "234" }}

  <JsonConverter(GetType(DataJsonConverter))>
  Friend Class Data
    <JsonProperty("@name")>
    Public Property Name As String

    <JsonProperty("Data")>
    Public Property Conj As List(Of Data)

    ''' <summary>The nested Data list under the name the survey reader uses.</summary>
    <JsonIgnore>
    Public ReadOnly Property gf As List(Of Data)
      Get
        Return Conj
      End Get
    End Property

    <JsonProperty("Field")>
    Public Property Fields As List(Of Field)

    <JsonProperty("$")>
    Public Property Value As String

    Public Shared Function DeserializeJson(value As String) As Data
      Return JsonConvert.DeserializeObject(Of Data)(value)
    End Function
  End Class

  Friend Class Field

    <JsonProperty("@name")>
    Public Property Name As String

    <JsonProperty("$")>
    Public Property Value As String
  End Class

  ''' <summary>
  ''' Lets "Data" and "Field" each be either a single object or an array, and always stores them as
  ''' lists.
  ''' </summary>
  Friend Class DataJsonConverter
    Inherits JsonConverter

    Public Overrides Function CanConvert(objectType As Type) As Boolean
      Return GetType(Data).IsAssignableFrom(objectType)
    End Function

    Public Overrides Function ReadJson(reader As JsonReader, objectType As Type, existingValue As Object, serializer As JsonSerializer) As Object
      ' Loads the whole object; properties other than the four handled are ignored.
      Dim json As JObject = JObject.Load(reader)
      Dim result As New Data
      For Each prop As JProperty In json.Properties()
        Select Case prop.Name
          Case "@name"
            result.Name = prop.Value.ToString()
          Case "$"
            result.Value = prop.Value.ToString()
          Case "Data"
            ' Nested Data objects pass through this converter again by way of the class attribute.
            result.Conj = DeserializeArrayOrObject(Of Data)(prop)
          Case "Field"
            result.Fields = DeserializeArrayOrObject(Of Field)(prop)
        End Select
      Next
      Return result
    End Function

    Private Function DeserializeArrayOrObject(Of T)(prop As JProperty) As List(Of T)
      If prop.Value.Type = JTokenType.Array Then
        ' The token is written back to text and read again, so the usual attributes apply to each
        ' element.
        Return JsonConvert.DeserializeObject(Of List(Of T))(prop.Value.ToString())
      End If
      If prop.Value.Type = JTokenType.Object Then
        Return New List(Of T)(New T() {JsonConvert.DeserializeObject(Of T)(prop.Value.ToString())})
      End If
      ' Null or scalar values give Nothing, not an empty list.
      Return Nothing
    End Function

    Public Overrides Sub WriteJson(writer As JsonWriter, value As Object, serializer As JsonSerializer)
      ' Reading only; serializing a Data object throws.
      Throw New NotImplementedException()
    End Sub
  End Class

End Namespace
