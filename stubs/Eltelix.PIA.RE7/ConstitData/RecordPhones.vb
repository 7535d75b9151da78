' Part of the RE7 host objects stand-in: a record's own phone list (IBBPhonesParent.Phones), the
' phones of its preferred address read with the record-phone field numbers that its IBBDataObject
' callers use (009: 2 the phone type, 3 the number, 8 do not call); IBBPhone callers read them as
' before.

Namespace ConstitData

    Public Enum EConstitPhoneFields
        CONSTITPHONE_fld_TYPE = 2
        CONSTITPHONE_fld_NUM = 3
        CONSTITPHONE_fld_DO_NOT_CALL = 8
    End Enum

    Public Class CRecordPhones
        Implements IEnumerable

        Private ReadOnly _phones As CConstitAddressPhones

        Friend Sub New(ByVal phones As CConstitAddressPhones)
            _phones = phones
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _phones.Count
            End Get
        End Property

        ''' <summary>A new phone of the preferred address, saved with the record.</summary>
        Public Function Add() As CRecordPhone
            Return New CRecordPhone(_phones.Add())
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _phones.Cast(Of CConstitAddressPhone)().Select(Function(p) New CRecordPhone(p)).ToList().GetEnumerator()
        End Function
    End Class

    Public Class CRecordPhone
        Implements IBBDataObject, IBBPhone

        Private ReadOnly _p As CConstitAddressPhone
        Private Shared ReadOnly Columns As New Dictionary(Of Integer, ECONSTIT_ADDRESS_PHONEFields) From {
            {EConstitPhoneFields.CONSTITPHONE_fld_TYPE, ECONSTIT_ADDRESS_PHONEFields.PhoneType},
            {EConstitPhoneFields.CONSTITPHONE_fld_NUM, ECONSTIT_ADDRESS_PHONEFields.Number},
            {EConstitPhoneFields.CONSTITPHONE_fld_DO_NOT_CALL, ECONSTIT_ADDRESS_PHONEFields.DoNotContact}}

        Friend Sub New(ByVal p As CConstitAddressPhone)
            _p = p
        End Sub

        Private Function ColumnOf(ByVal lField As Integer) As ECONSTIT_ADDRESS_PHONEFields
            Dim f As ECONSTIT_ADDRESS_PHONEFields
            If Not Columns.TryGetValue(lField, f) Then Throw New ArgumentException("Record phone field " & lField & " is not kept by the RE7 host stand-in.")
            Return f
        End Function

        Public Property Fields(ByVal lFieldConstant As Integer) As Object Implements IBBDataObject.Fields
            Get
                Return _p.Fields(ColumnOf(lFieldConstant))
            End Get
            Set(ByVal value As Object)
                _p.Fields(ColumnOf(lFieldConstant)) = value
            End Set
        End Property

        Private Property IBBPhone_Fields(ByVal lField As Integer) As Object Implements IBBPhone.Fields
            Get
                Return CType(_p, IBBPhone).Fields(lField)
            End Get
            Set(ByVal value As Object)
                CType(_p, IBBPhone).Fields(lField) = value
            End Set
        End Property

        Public ReadOnly Property Count As Integer Implements IBBDataObject.Count
            Get
                Return Columns.Count
            End Get
        End Property

        Public ReadOnly Property Dirty As Boolean Implements IBBDataObject.Dirty
            Get
                Return _p.Dirty
            End Get
        End Property

        Public ReadOnly Property Initialized As Boolean Implements IBBDataObject.Initialized
            Get
                Return _p.Initialized
            End Get
        End Property

        Public ReadOnly Property MetaField As IBBMetaField Implements IBBDataObject.MetaField
            Get
                Return Nothing
            End Get
        End Property

        Public Property Tag As String Implements IBBDataObject.Tag
            Get
                Return _p.Tag
            End Get
            Set(ByVal value As String)
                _p.Tag = value
            End Set
        End Property

        Public Sub Validate() Implements IBBDataObject.Validate
            _p.Validate()
        End Sub

        ''' <summary>
        ''' This CloseDown does nothing, and it does not close the wrapped address phone. In the RE7
        ''' API, CloseDown releases the object's resources, and the object should not be used after
        ''' the call.
        ''' </summary>
        Public Sub CloseDown() Implements IBBDataObject.CloseDown
        End Sub
    End Class

End Namespace
