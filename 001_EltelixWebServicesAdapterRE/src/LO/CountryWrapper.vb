' Loads one country code entry from RE through its COM objects and copies its rate, description,
' symbol and ID into a plain object. LoadFromByID first reads the user's shortened-name
' preference, once per process, and caches it in a shared field. That means the preference seen on
' the first call applies to every later call and session. The COM objects are closed and released
' before the method returns.
Imports System
Imports System.Runtime.InteropServices
Imports RMW = Eltelix.PIA.RE7.RELibB
Imports Bsi = Eltelix.PIA.RE7.BBInterfaces
Imports SD = Eltelix.PIA.RE7.SuperData7_2
Namespace LO
	Public Class CountryWrapper
		''' <summary>
		''' Stays -1 unless a load succeeds.
		''' </summary>
		Private _backOfficeID As Integer = -1
		Private _rate As Double
		Private _countryDesc, _symbol As String

		Private Shared _useShort As Boolean? = Nothing

		Public Shared Function LoadFromByID(ByVal iBackOfficeID As Integer, ByVal oSC As Bsi.IBBSessionContext) As CountryWrapper
			' An ID of 0 means no country; the method returns Nothing without touching RE.
			If iBackOfficeID = 0 Then Return Nothing
			If _useShort Is Nothing Then
				Dim oCC As New RMW.CCommonCodeClass()
				CType(oCC, RMW._CCommonCode).Init(oSC)
				' A preference value of -1 (True) selects the short description. Any other value selects
				' the full one.
				If CInt(CType(oCC, RMW._CCommonCode).Users_GetUserPref(Bsi.EUSERFields.BBOption_UseShortenedName)) = -1 Then
					_useShort = True
				Else
					_useShort = False
				End If
				CType(oCC, RMW._CCommonCode).CloseDown()
				If Marshal.IsComObject(oCC) Then Marshal.ReleaseComObject(oCC)
			End If
			Dim oCW = New CountryWrapper()
			Dim oCountry As RMW.CCountry = Nothing
			Try
				oCountry = New RMW.CCountryClass()
				CType(oCountry, RMW._CCountry).Init(oSC)
				CType(oCountry, RMW._CCountry).Load(iBackOfficeID)
				' Val reads the leading numeric part of the field, so "1.25" gives 1.25 and
				' non-numeric text gives 0.
				oCW.Rate = Val(CType(oCountry, RMW._CCountry).Fields(RMW.ECOUNTRY_CODESFields.CODE_VAL))
				' With the short-name preference, Symbol is never set and stays Nothing.
				If _useShort Then
					oCW.CountryDescription = CStr(CType(oCountry, RMW._CCountry).Fields(RMW.ECOUNTRY_CODESFields.CODE_SDESC))
				Else
					oCW.CountryDescription = CStr(CType(oCountry, RMW._CCountry).Fields(RMW.ECOUNTRY_CODESFields.CODE_DESC))
					oCW.Symbol = CStr(CType(oCountry, RMW._CCountry).Fields(RMW.ECOUNTRY_CODESFields.CODE_SYMBOL))
				End If
				oCW.BackOfficeID = iBackOfficeID
			Catch ex As Exception
				Return Nothing
			Finally
				If oCountry IsNot Nothing Then
					CType(oCountry, RMW._CCountry).CloseDown()
					If Marshal.IsComObject(oCountry) Then Marshal.ReleaseComObject(oCountry)
					oCountry = Nothing
				End If
			End Try
			Return oCW
		End Function

		''' <summary>
		''' get/set the backoffice ID for the country itself (for non RE-supported currency)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BackOfficeID() As Integer
			Get
				Return _backOfficeID
			End Get
			Set(ByVal value As Integer)
				_backOfficeID = value
			End Set
		End Property

		''' <summary>
		''' get/set teh exchange rate for the country (for non RE-supported currency)
		''' </summary>
		Public Property Rate() As Double
			Get
				Return _rate
			End Get
			Set(ByVal value As Double)
				_rate = value
			End Set
		End Property

		''' <summary>
		''' get/set the country's description (Country name)
		''' </summary>
		Public Property CountryDescription() As String
			Get
				Return _countryDesc
			End Get
			Set(ByVal value As String)
				_countryDesc = value
			End Set
		End Property

		Public Property Symbol() As String
			Get
				Return _symbol
			End Get
			Set(ByVal value As String)
				_symbol = value
			End Set
		End Property
	End Class
End Namespace
