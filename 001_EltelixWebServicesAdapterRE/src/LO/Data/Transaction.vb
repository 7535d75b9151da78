' Provides the abstract base for transactions, which carries origin and version records.
' OriginInformation holds a date and version text, and VersionInformation holds two numeric
' versions.
Imports System
Imports System.Xml.Serialization

Namespace LO.Data

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public MustInherit Class Transaction

        Public Origin As OriginInformation
        Public Version As VersionInformation

        ''' <summary>
        ''' The parameterless form leaves Origin as Nothing. XmlSerializer relies on a public
        ''' parameterless constructor in the concrete subclass when reading a transaction back.
        ''' </summary>
        Protected Sub New()
        End Sub

        Protected Sub New(ByVal oOriginInformation As OriginInformation)
            Origin = oOriginInformation
        End Sub

    End Class

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public NotInheritable Class OriginInformation

        Public TransactionDate As DateTime
        Public TransactionVersion As String

    End Class

    <Serializable()> _
    <XmlType(Namespace:="urn:eltelix.RE7.XDATA")> _
    Public NotInheritable Class VersionInformation

        Public UniversalVersion As Int32
        Public LocalVersion As Int32

    End Class

End Namespace
