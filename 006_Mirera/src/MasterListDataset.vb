''' <summary>
''' The tables of the master parts list report, filled in memory by PartsForm. The report reads the
''' Options columns by position, in the order of the PartList columns that they show.
''' </summary>
Public Class MasterListDataset
    Inherits DataSet

    ''' <summary>
    ''' Id is a String, the same type as Parts.CategoryId, so values from the two compare as text.
    ''' </summary>
    Public Class CategoriesDataTable
        Inherits TypedDataTable(Of CategoriesRow)

        Public Sub New()
            ' After the table name, the arguments pair each column name with its type.
            MyBase.New("Categories", "Id", GetType(String), "Title", GetType(String))
        End Sub

        Public Function NewCategoriesRow() As CategoriesRow
            Return NewTypedRow()
        End Function
    End Class

    ''' <summary>
    ''' Has no typed properties, so Id and Title are set and read by column name.
    ''' </summary>
    Public Class CategoriesRow
        Inherits DataRow

        Protected Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class PartsDataTable
        Inherits TypedDataTable(Of PartsRow)

        Public Sub New()
            ' Every column is a String, numeric and yes/no values included. They are stored as
            ' formatted text, so a sort on Cost compares text and "100.00" comes before "20.00".
            MyBase.New("Parts", "CategoryId", GetType(String), "Title", GetType(String), "Cost", GetType(String), "UnitType", GetType(String), "HrsUnit", GetType(String), "IsHrsUnNull", GetType(String), "HLR", GetType(String), "MatMult", GetType(String), "CodeNum", GetType(String), "IsDollar", GetType(String), "Addition", GetType(String))
        End Sub

        Public Function NewPartsRow() As PartsRow
            Return NewTypedRow()
        End Function
    End Class

    ''' <summary>
    ''' Addition is the only typed property. The other Parts cells are reached by column name.
    ''' </summary>
    Public Class PartsRow
        Inherits DataRow

        Protected Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Addition() As String
            Get
                ' Converts the cell to String. An Addition left as DBNull throws
                ' InvalidCastException when read through here.
                Return Me("Addition")
            End Get
            Set(ByVal value As String)
                Me("Addition") = value
            End Set
        End Property
    End Class

    Public Class OptionsDataTable
        Inherits TypedDataTable(Of OptionsRow)

        Public Sub New()
            ' By position these switch PartList's optional columns: IncludeUnitType to UnitType,
            ' IncludeMatMult to MatMult, IncludeHours to HrsUnit, IncludeHLR to HLR, IncludeCost
            ' to Cost and IncludeCode to CodeNum. Inserting a column shifts every later pairing.
            MyBase.New("Options", "IncludeUnitType", GetType(Boolean), "IncludeMatMult", GetType(Boolean), "IncludeHours", GetType(Boolean), "IncludeHLR", GetType(Boolean), "IncludeCost", GetType(Boolean), "IncludeCode", GetType(Boolean))
        End Sub

        Public Function NewOptionsRow() As OptionsRow
            Return NewTypedRow()
        End Function
    End Class

    Public Class OptionsRow
        Inherits DataRow

        Protected Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property IncludeUnitType() As Boolean
            Get
                ' Each Include getter throws on a DBNull cell, so the Options row needs all six
                ' flags set before any of them is read.
                Return Me("IncludeUnitType")
            End Get
            Set(ByVal value As Boolean)
                Me("IncludeUnitType") = value
            End Set
        End Property

        Public Property IncludeMatMult() As Boolean
            Get
                Return Me("IncludeMatMult")
            End Get
            Set(ByVal value As Boolean)
                Me("IncludeMatMult") = value
            End Set
        End Property

        Public Property IncludeHours() As Boolean
            Get
                Return Me("IncludeHours")
            End Get
            Set(ByVal value As Boolean)
                Me("IncludeHours") = value
            End Set
        End Property

        Public Property IncludeHLR() As Boolean
            Get
                Return Me("IncludeHLR")
            End Get
            Set(ByVal value As Boolean)
                Me("IncludeHLR") = value
            End Set
        End Property

        Public Property IncludeCost() As Boolean
            Get
                Return Me("IncludeCost")
            End Get
            Set(ByVal value As Boolean)
                Me("IncludeCost") = value
            End Set
        End Property

        Public Property IncludeCode() As Boolean
            Get
                Return Me("IncludeCode")
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores by the column name string. Nothing passed as a Boolean becomes
                ' False.
                Me("IncludeCode") = value
            End Set
        End Property
    End Class

End Class
