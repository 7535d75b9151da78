' Data contract carrying currency formatting settings under camel-case names. With
' EmitDefaultValue False, a digit count or pattern of 0 is omitted just like a null string, so a
' missing integer member means 0.
Imports System.Runtime.Serialization

<DataContract()>
Public Class NumberFormatInfo
    <DataMember(Name:="currencyDecimalDigits", EmitDefaultValue:=False)>
    Public Property CurrencyDecimalDigits As Integer
    <DataMember(Name:="currencyDecimalSeparator", EmitDefaultValue:=False)>
    Public Property CurrencyDecimalSeparator As String
    <DataMember(Name:="currencyGroupSeparator", EmitDefaultValue:=False)>
    Public Property CurrencyGroupSeparator As String
    <DataMember(Name:="currencyPositivePattern", EmitDefaultValue:=False)>
    Public Property CurrencyPositivePattern As Integer
    <DataMember(Name:="currencySymbol", EmitDefaultValue:=False)>
    Public Property CurrencySymbol As String
End Class
