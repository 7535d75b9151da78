Imports System
Imports System.CodeDom.Compiler
Imports System.Text
Imports System.Xml

''' <summary>
''' Indicates that each data row implements the methods of IResultSetDataRow and therefore
''' can be cloned (copied) to a newly created row instance. This creates a new instance of an
''' object rather that sharing a common instance object. MUTABLE objects contain data that can be
''' modified (e.g. SQL Database record data is MUTABLE data since it can be modified by simply reading
''' a record and writing a new value to a field for that record and this is why most SQL Stored Procedures
''' fall into this category.)
''' 
''' </summary>
Public Interface IResultSetDataRow

    ''' <summary>
    ''' Return the column value for the passed ordinal index specified by <paramref name="index"/>
    ''' </summary>
    ''' <param name="index">column index (ordinal position) of column to return a value for - this is 0 based</param>
    ''' <returns>Value for specified column</returns>
    Default Property ColumnValue(index As Integer) As Object

    ''' <summary>
    ''' Return the column value for the passed ordinal index specified by <paramref name="index"/>
    ''' </summary>
    ''' <param name="index">column index (ordinal position) of column to return a value for - this is 0 based</param>
    ''' <returns>Value for specified column</returns>
    Default ReadOnly Property ColumnValue(index As Integer, valueIfNull As Object) As Object

    ''' <summary>
    ''' Read only: 
    ''' </summary>
    ''' <value>
    ''' return the number of columns (fields) that exist for each row
    ''' </value>
    ''' <returns>Integer</returns>
    ReadOnly Property ColumnCount As Integer

    ''' <summary>
    ''' Returns a string confirming the data for Current Row as an XML Document
    ''' </summary>
    ''' <param name="bUTF8">Convert string to UTF8</param>
    ''' <returns>string (xml document)</returns>
    ''' <remarks>The xml document returned will contain a header node &lt;?xml version="1.0" encoding="utf-8"?&gt;</remarks>
    Function ToXML(Optional bUTF8 As Boolean = False) As String

    ''' <summary>
    ''' Returns a string confirming the data for Current Row as an XML Document
    ''' </summary>
    ''' <returns>string (xml document)</returns>
    ''' <remarks>The xml document returned will contain a header node &lt;?xml version="1.0" encoding="utf-8"?&gt;. This version converts characters higher than 255 (unicode codes) to numeric entities</remarks>
    Function ToXMLSoap() As String

    ''' <summary>
    ''' This lets code that holds only this interface ask a row for its text form. The format
    ''' depends on the implementing class.
    ''' </summary>
    Function ToString() As String

    ''' <summary>
    ''' This should be true for a row where every column is DBNull. Clear leaves a row in that
    ''' state.
    ''' </summary>
    Function IsAllDBNull() As Boolean

    ''' <summary>
    ''' Clone returns a new instance with its own copy of the values, so changes to the clone do
    ''' not affect the source row. The concrete type is SPResultSetDataRow.
    ''' </summary>
    Function Clone() As SPResultSetDataRow

    ''' <summary>
    ''' Clear contents of row (set all columns to DBNull)
    ''' </summary>
    Sub Clear()

End Interface
