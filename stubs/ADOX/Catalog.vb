' Stands in for the ADOX COM library (Microsoft ADO Ext. for DDL and Security, Interop.ADOX): the
' Catalog, Table, Column and Property classes the program calls. Create makes the empty database
' file named by "Data Source=" (an empty file is an empty SQLite database, which the program's
' System.Data.OleDb stand-in opens). Tables, columns and their provider properties are kept in memory
' only: the SQLite files have no Jet column properties to change.
Imports System.Data.Common
Imports System.IO

Namespace ADOX

    Public Class Catalog

        ''' <summary>The open ADODB.Connection the catalog works through.</summary>
        Public Property ActiveConnection As Object

        Public ReadOnly Property Tables As New Tables

        ''' <summary>Makes the new, empty database file; throws when the file is already there.</summary>
        Public Sub Create(ByVal ConnectString As String)
            Dim Builder As New DbConnectionStringBuilder With {.ConnectionString = ConnectString}
            Using New FileStream(CStr(Builder("Data Source")), FileMode.CreateNew)
            End Using
        End Sub

    End Class

    Public Class Tables
        Private ReadOnly _Items As New Dictionary(Of String, Table)(StringComparer.OrdinalIgnoreCase)

        Public Function Item(ByVal Name As String) As Table
            If Not _Items.ContainsKey(Name) Then _Items(Name) = New Table With {.Name = Name}
            Return _Items(Name)
        End Function
    End Class

    Public Class Table
        Public Property Name As String
        Public ReadOnly Property Columns As New Columns
    End Class

    Public Class Columns
        Private ReadOnly _Items As New Dictionary(Of String, Column)(StringComparer.OrdinalIgnoreCase)

        Public Function Item(ByVal Name As String) As Column
            If Not _Items.ContainsKey(Name) Then _Items(Name) = New Column With {.Name = Name}
            Return _Items(Name)
        End Function
    End Class

    Public Class Column
        Public Property Name As String
        Public ReadOnly Property Properties As New Properties
    End Class

    Public Class Properties
        Private ReadOnly _Items As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Public Function Item(ByVal Name As String) As [Property]
            If Not _Items.ContainsKey(Name) Then _Items(Name) = New [Property] With {.Name = Name}
            Return _Items(Name)
        End Function
    End Class

    Public Class [Property]
        Public Property Name As String
        Public Property Value As Object
    End Class

End Namespace
