Imports System.IO
Imports System.Text
Imports System.Xml.Serialization

Namespace Utility
    ''' <summary>
    ''' Provides additional serialization functionality
    ''' </summary>
    Public NotInheritable Class XmlSerializer

        ''' <summary>
        ''' Shared members only. The private constructor prevents instances.
        ''' </summary>
        Private Sub New()
        End Sub
        ''' <summary>
        ''' Serialize the object into its Xml representation
        ''' </summary>
        ''' <typeparam name="T">Type of the object to serialize</typeparam>
        ''' <param name="object">Object to serialize</param>
        Public Shared Function Serialize(Of T)(ByVal [object] As T) As String
            ' Fully qualified because this class's own name hides
            ' System.Xml.Serialization.XmlSerializer here. A new serializer is built for T on
            ' every call.
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(T))

            Using ms As New MemoryStream()
                Using sw As StreamWriter = New StreamWriter(ms, Encoding.UTF8)
                    serializer.Serialize(sw, [object])
                    ms.Position = 0
                    Using sr As StreamReader = New StreamReader(ms)
                        Return sr.ReadToEnd()
                    End Using
                End Using
            End Using

        End Function

        ''' <summary>
        ''' Deserialize the Xml to its object representation
        ''' </summary>
        ''' <typeparam name="T">Type of the object to deserialize</typeparam>
        ''' <param name="xml">The data to deserialize from</param>
        Public Shared Function Deserialize(Of T)(ByVal xml As String) As T
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(T))

            ' A Nothing xml makes StringReader throw ArgumentNullException. Malformed XML, or a
            ' root element that does not match T, raises InvalidOperationException from
            ' Deserialize.
            Using reader As New StringReader(xml)
                Return CType(serializer.Deserialize(reader), T)
            End Using

        End Function

    End Class

End Namespace
