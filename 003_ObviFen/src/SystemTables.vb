#Region " System Tables "

''' <summary>
''' The standard system tables used throughout Satori.
''' </summary>
Friend Module SystemTables
    'ALL Database Objects located in Master and UserProfile
    Public Const SysObjects As String = "sysobjects"
    ''' <summary>
    ''' Unqualified names resolve against the database the connection is currently using.
    ''' </summary>
    Public Const SysIndexes As String = "sysindexes"

    ' All Database changes Fully Qualified name entries
    'Master Full System Tables Entries 
    Public Const MasterSysDatabases As String = "INFORMATION_SCHEMA.SCHEMATA"
    ''' <summary>
    ''' Three-part names always resolve in master, whatever the current database is.
    ''' </summary>
    Public Const MasterSysFiles As String = "master.dbo.sysfiles"
    Public Const MasterSysObjects As String = "master.dbo.sysobjects"
End Module

#End Region
