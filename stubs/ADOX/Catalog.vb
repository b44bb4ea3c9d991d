' Stands in for the ADOX COM library (Microsoft ADO Ext. for DDL and Security, Interop.ADOX): the
' Catalog, Table, Column and Property classes the program calls. Create makes the empty database
' file named by "Data Source=" (an empty file is an empty SQLite database, which the program's
' System.Data.OleDb stand-in opens). Tables, columns and their provider properties are not kept: the
' SQLite files have no Jet column properties to change.
Imports System.Data.Common
Imports System.IO

Namespace ADOX

    Public Class Catalog

        ''' <summary>The open ADODB.Connection the catalog works through.</summary>
        Public Property ActiveConnection As Object

        Public ReadOnly Property Tables As New Items(Of Table)

        ''' <summary>Makes the new, empty database file; throws when the file is already there.</summary>
        Public Sub Create(ByVal ConnectString As String)
            Dim Builder As New DbConnectionStringBuilder With {.ConnectionString = ConnectString}
            Using New FileStream(CStr(Builder("Data Source")), FileMode.CreateNew)
            End Using
        End Sub

    End Class

    ''' <summary>The Tables, Columns and Properties collections: Item gives a fresh entry by name.</summary>
    Public Class Items(Of T As New)
        Public Function Item(ByVal Name As String) As T
            Return New T
        End Function
    End Class

    Public Class Table
        Public ReadOnly Property Columns As New Items(Of Column)
    End Class

    Public Class Column
        Public ReadOnly Property Properties As New Items(Of [Property])
    End Class

    Public Class [Property]
        Public Property Value As Object
    End Class

End Namespace
