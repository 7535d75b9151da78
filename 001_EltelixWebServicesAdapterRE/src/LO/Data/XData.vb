' Gives the data classes XML serialization. ToXML and ToString pass the instance to ObjectToXML,
' which picks a serializer by the object's runtime type, while ObjectFromXML reads text back for a
' type the caller names. Both directions draw from one shared, lock-guarded cache holding one
' serializer per type.
Imports System
Imports System.IO
Imports System.Xml.Serialization

Namespace LO.Data

    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public MustInherit Class XData

        Private Shared serializerDict As New Dictionary(Of Type, XmlSerializer)

        Public Overrides Function ToString() As String
            ' Because of this, string concatenation and debugger views serialize the object's
            ' whole graph.
            Return ToXML(Nothing)
        End Function

        Public Function ToXML(Optional ByVal encoding As System.Text.Encoding = Nothing) As String
            Return ObjectToXML(Me, encoding)
        End Function

        ''' <summary>
        ''' o must not be Nothing, since GetType on it throws. The same encoding writes and reads
        ''' the buffer, so text round-trips. When no encoding is given, UTF-8 is used so that every
        ''' character is kept.
        ''' </summary>
        Public Shared Function ObjectToXML(ByVal o As Object, Optional ByVal encoding As System.Text.Encoding = Nothing) As String
            Dim serializer As XmlSerializer = GetSerializer(o.GetType())
            Dim buffer As New MemoryStream()
            If encoding Is Nothing Then
                encoding = System.Text.Encoding.UTF8
            End If
            Dim writer As New StreamWriter(buffer, encoding)
            serializer.Serialize(writer, o)
            ' The buffer must be rewound before reading, since reading from the end would return
            ' an empty string.
            buffer.Position = 0
            Dim reader As New StreamReader(buffer, encoding)
            Dim result As String = reader.ReadToEnd()
            reader.Close()
            buffer.Close()
            Return result
        End Function

        Private Shared Function GetSerializer(ByVal t As Type) As XmlSerializer
            ' The lock makes the check and the add one step, so threads sharing the cache cannot
            ' add the same type twice.
            SyncLock serializerDict
                If Not serializerDict.ContainsKey(t) Then
                    Dim serializer As New XmlSerializer(t, "urn:eltelix.RE7.XDATA")
                    serializerDict.Add(t, serializer)
                End If
                Return serializerDict(t)
            End SyncLock
        End Function

        Public Shared Function ObjectFromXML(ByVal t As Type, ByVal s As String) As Object
            ' Len returns 0 for both Nothing and "", so either input returns Nothing without
            ' touching the serializer. Callers must cast the result to the type they passed.
            If Len(s) = 0 Then
                Return Nothing
            Else
                Dim reader As New StringReader(s)
                Dim result As Object = GetSerializer(t).Deserialize(reader)
                reader.Close()
                Return result
            End If
        End Function

    End Class

End Namespace
