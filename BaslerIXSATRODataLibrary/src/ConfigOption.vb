Imports System
''' <summary>
''' Represents a configuration option from the database.
''' Read only table
''' SELECT * FROM [ConfigOptionList] ORDER BY Sortorder
''' </summary>
Public Class ConfigOption
    ''' <summary>
    ''' Only the option name is kept; rows are read in Sortorder.
    ''' </summary>
    Public Property Name As String
End Class
