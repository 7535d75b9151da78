' Groups fixed string values into small modules. They hold the application root node and
' administrator names, labels for address and company name types, match code strings, and database
' names. Every member is a Const string, so its value is compiled into the code that uses it, and
' changing one means rebuilding those callers.
#Region " Imports "

Imports System
Imports System.Reflection

#End Region

#Region "App"

Friend Module App
	Public Const RootNode As String = "GarveRix"
	Public Const GarveRixAdministrator As String = "GarveRix Administrator"
	Public Const DefaultDashBoard As String = "DefaultDashBoard"
End Module

#End Region

#Region "AddressType"

''' <summary>
''' Each label is a base type with optional NCOA and Partial suffixes in its text, as in Home, Home
''' NCOA and Home NCOA Partial.
''' </summary>
Friend Module AddressType
	Public Const Home As String = "Home"
	Public Const HomePartial As String = "Home Partial"
	Public Const HomeNCOA As String = "Home NCOA"
	Public Const HomeNCOAPartial As String = "Home NCOA Partial"
	Public Const Business As String = "Business"
	Public Const BusniessNCOA As String = "Business NCOA"
	Public Const DBPhysical As String = "DBPhysical"
	Public Const DBPhysicalPartial As String = "DBPhysical Partial"
	Public Const DBMailing As String = "DBMailing"
	Public Const DBMailingPartial As String = "DBMailing Partial"
	Public Const FAEmployee As String = "FAEmp"
	Public Const FAOrganization As String = "FAOrg"
End Module

#End Region

#Region "CompanyNameType"

Friend Module CompanyNameType
	Public Const Company As String = "Company"
	Public Const Tradestyle As String = "Company Tradestyle"
	Public Const Ticker As String = "Ticker"
End Module

#End Region

#Region "MatchCodes"

''' <summary>
''' Codes are two-character strings made of a letter and a digit, such as A3 or B2.
''' </summary>
Friend Module MatchCode
	Public Const Exact As String = "A1"
	Public Const FullNamePartialAddress As String = "A1"
	Public Const Household As String = "A2"
	Public Const FullNameFullBirthdate As String = "A3"
	Public Const FullNameCompany As String = "A4"
	Public Const FullNamePhone As String = "A5"
	Public Const FullNameZip As String = "B1"
	Public Const FullNameZipProximity As String = "B2"
	Public Const Address As String = "A6"
End Module

#End Region

#Region "Databases"

''' <summary>
''' Master, TempDB and ModelDB are the standard SQL Server system database names. ClientResultPrefix
''' is a leading part that a suffix completes, as ClientResultWeb shows.
''' </summary>
Friend Module Databases
	Public Const Client As String = "Client"
	Public Const ClientResultPrefix As String = "Client_"
	Public Const ClientResultWeb As String = "Client_Web"
	Public Const DataSource As String = "Daytona2"
	Public Const Master As String = "master"
	Public Const TempDB As String = "tempdb"
	Public Const ModelDB As String = "model"
	Public Const Experian As String = "sqlbronze"
End Module

#End Region
