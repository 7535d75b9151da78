Imports System.Runtime.Serialization

''' <summary>
''' Only members marked DataMember cross the wire, so ID stays server-side. With
''' EmitDefaultValue False a null DatabaseNumber is left out, but a value of 0 is still sent.
''' </summary>
<DataContract([Namespace]:="http://eltelix.com/")>
Public Class UserCredentials
#Region "Public Properties"
    ''' <summary>
    ''' Unique username
    ''' </summary>
    <DataMember(Name:="user", EmitDefaultValue:=False)>
    Public Property User As String
    ''' <summary>
    ''' Password for the user
    ''' </summary>
    <DataMember(Name:="password", EmitDefaultValue:=False)>
    Public Property Password As String
    ''' <summary>
    ''' Database Number
    ''' </summary>
    <DataMember(Name:="databaseNumber", EmitDefaultValue:=False)>
    Public Property DatabaseNumber As Nullable(Of Integer)
    ''' <summary>
    ''' The system number of the user
    ''' </summary>
    Public Property ID As Long
    ''' <summary>
    ''' Used to authenticate a user without passing the password in the clear.
    ''' </summary>
    <DataMember(Name:="key", EmitDefaultValue:=False)>
    Public Property Key As String
    ''' <summary>
    ''' Device ID
    ''' </summary>
    <DataMember(Name:="deviceId", EmitDefaultValue:=False)>
    Public Property DeviceId As String
#End Region
End Class

''' <summary>
''' Wrapper for passing data to and from service layer
''' </summary>
<DataContract([Namespace]:="http://eltelix.com/")>
Public NotInheritable Class UserListWrapper
    Inherits ServiceCallResponseWrapper
#Region "Constructors"
    ''' <summary>
    '''  Default constructor
    ''' </summary>
    Public Sub New()
        ' DataContractSerializer does not run this constructor when deserializing, so Users
        ' can still be Nothing if "users" is absent. An empty list is sent as an empty
        ' element.
        Users = New List(Of User)
    End Sub
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Collection of User data transfer obejcts
    ''' </summary>
    <DataMember(Name:="users")>
    Public Property Users As List(Of User)
#End Region
End Class

''' <summary>
''' Wrapper for passing data to and from service layer
''' </summary>
<DataContract([Namespace]:="http://eltelix.com/")>
Public NotInheritable Class UserWrapper
    Inherits ServiceCallResponseWrapper

#Region "Contructors"
    ''' <summary>
    '''  Default constructor
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Because of this, "user" is always emitted unless a caller sets User to Nothing.
        Me.User = New User
    End Sub
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' User data transfer object
    ''' </summary>
    <DataMember(Name:="user", EmitDefaultValue:=False)>
    Public Property User As User
#End Region
End Class
