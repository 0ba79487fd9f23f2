' Stand-in for FastReport's data classes (FastReport.Data): parameters and registered tables, as TagPrint uses them.
Namespace FastReport.Data

    ''' <summary>A named value; a template's [Name] gives the value of its Expression.</summary>
    Public Class Parameter
        Public Name As String
        Public Expression As String = ""
        Friend oOwner As ParameterCollection

        Public Sub New(ByVal sName As String)
            Name = sName
        End Sub

        ''' <summary>Removes the parameter from its report.</summary>
        Public Sub Delete()
            If oOwner IsNot Nothing Then oOwner.Remove(Me)
        End Sub
    End Class

    Public Class ParameterCollection
        Inherits ObjectModel.Collection(Of Parameter)

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Parameter)
            item.oOwner = Me
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    ''' <summary>A column of a registered table; templates name it by Alias.</summary>
    Public Class Column
        Public Name As String
        Public [Alias] As String

        Public ReadOnly Property IsAliased As Boolean
            Get
                Return [Alias] <> Name
            End Get
        End Property
    End Class

    ''' <summary>A DataTable registered under a name.</summary>
    Public Class TableDataSource
        Public ReadOnly Name As String
        Public Enabled As Boolean = True
        Public ReadOnly Columns As New List(Of Column)
        Friend oTable As DataTable

        Friend Sub New(ByVal sName As String, ByVal oDT As DataTable)
            Name = sName
            oTable = oDT
            For Each oCol As DataColumn In oDT.Columns
                Columns.Add(New Column With {.Name = oCol.ColumnName, .Alias = oCol.ColumnName})
            Next
        End Sub

        ''' <summary>Drops the table and its columns.</summary>
        Public Sub Clear()
            oTable = Nothing
            Columns.Clear()
        End Sub
    End Class

End Namespace
