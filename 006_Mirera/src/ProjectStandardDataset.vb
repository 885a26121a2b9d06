''' <summary>
''' The tables of the estimate report (ProjectStandard), filled in memory by ProjectStandardForm.
''' </summary>
Public Class ProjectStandardDataset
    Inherits DataSet

    ''' <summary>
    ''' Holds the project's header values. Date is the only column that is not text.
    ''' </summary>
    Public Class ProjectsDataTable
        Inherits TypedDataTable(Of ProjectsRow)

        Public Sub New()
            ' After the table name, the arguments pair each column name with its type, so
            ' Description, Title and Status are String and Date is Date.
            MyBase.New("Projects", "Description", GetType(String), "Title", GetType(String), "Date", GetType(Date), "Status", GetType(String))
        End Sub

        ''' <summary>
        ''' Returns NewTypedRow's result typed as a ProjectsRow, so callers need no cast.
        ''' </summary>
        Public Function NewProjectsRow() As ProjectsRow
            Return NewTypedRow()
        End Function
    End Class

    Public Class ProjectsRow
        Inherits DataRow

        ''' <summary>
        ''' Protected Friend because only a DataTable supplies the DataRowBuilder, so rows are made
        ''' through NewProjectsRow, not with New.
        ''' </summary>
        Protected Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Description() As String
            Get
                ' Reads the cell by name and converts it to String. A DBNull cell cannot convert
                ' and throws InvalidCastException, so a row read through this property needs the
                ' cell assigned first.
                Return Me("Description")
            End Get
            Set(ByVal value As String)
                Me("Description") = value
            End Set
        End Property

        Public Property Title() As String
            Get
                ' Uses the same conversion as Description: an unset Title throws rather than
                ' returning an empty string.
                Return Me("Title")
            End Get
            Set(ByVal value As String)
                Me("Title") = value
            End Set
        End Property

        ''' <summary>
        ''' The property is _Date while the column stays "Date", so code that works with the table
        ''' by column name must use "Date".
        ''' </summary>
        Public Property _Date() As Date
            Get
                ' DBNull does not convert to Date, so reading an unset Date throws. This class has
                ' no null test for it.
                Return Me("Date")
            End Get
            Set(ByVal value As Date)
                Me("Date") = value
            End Set
        End Property

        Public Property Status() As String
            Get
                ' Status is stored as whatever text it is given. Nothing here checks it against a
                ' list of values.
                Return Me("Status")
            End Get
            Set(ByVal value As String)
                Me("Status") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a Category text and seven figure columns, each stored as a String.
    ''' </summary>
    Public Class SummaryDataTable
        Inherits TypedDataTable(Of SummaryRow)

        Public Sub New()
            ' Because every figure is a String, a DataView sort on one of them compares text, so
            ' "9.50" sorts after "10.00".
            MyBase.New("Summary", "Category", GetType(String), "CompanyCost", GetType(String), "FinishTime", GetType(String), "RoughInTime", GetType(String), "LaborHours", GetType(String), "Material", GetType(String), "SubContCost", GetType(String), "Total", GetType(String))
        End Sub

        Public Function NewSummaryRow() As SummaryRow
            ' A typed wrapper over NewTypedRow, as for the other tables.
            Return NewTypedRow()
        End Function
    End Class

    Public Class SummaryRow
        Inherits DataRow

        Protected Friend Sub New(ByVal builder As DataRowBuilder)
            ' Kept Protected Friend so Summary rows come only from NewSummaryRow.
            MyBase.New(builder)
        End Sub

        Public Property Category() As String
            Get
                ' Category is read back as stored. A DBNull cell throws on read, like every String
                ' getter here.
                Return Me("Category")
            End Get
            Set(ByVal value As String)
                Me("Category") = value
            End Set
        End Property

        Public Property CompanyCost() As String
            Get
                ' Each figure getter returns the stored text without parsing it, so callers get
                ' back exactly the format the value was written in.
                Return Me("CompanyCost")
            End Get
            Set(ByVal value As String)
                Me("CompanyCost") = value
            End Set
        End Property

        Public Property FinishTime() As String
            Get
                ' FinishTime and RoughInTime are text too. Any unit or rounding is fixed when they
                ' are written, not here.
                Return Me("FinishTime")
            End Get
            Set(ByVal value As String)
                Me("FinishTime") = value
            End Set
        End Property

        Public Property RoughInTime() As String
            Get
                Return Me("RoughInTime")
            End Get
            Set(ByVal value As String)
                Me("RoughInTime") = value
            End Set
        End Property

        Public Property LaborHours() As String
            Get
                ' LaborHours is text. Adding up hours across rows means parsing them back in the
                ' culture they were formatted with.
                Return Me("LaborHours")
            End Get
            Set(ByVal value As String)
                Me("LaborHours") = value
            End Set
        End Property

        Public Property Material() As String
            Get
                ' Material, SubContCost and Total are separate cells. Nothing in this class
                ' derives one from the others.
                Return Me("Material")
            End Get
            Set(ByVal value As String)
                Me("Material") = value
            End Set
        End Property

        Public Property SubContCost() As String
            Get
                Return Me("SubContCost")
            End Get
            Set(ByVal value As String)
                Me("SubContCost") = value
            End Set
        End Property

        Public Property Total() As String
            Get
                ' Total is not recomputed when other figures change, since each property only
                ' reads or writes its own cell.
                Return Me("Total")
            End Get
            Set(ByVal value As String)
                Me("Total") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' In these detail rows, Qty is an Integer, PartTypeImage is a byte array, and all the other
    ''' columns are String.
    ''' </summary>
    Public Class DetailsDataTable
        Inherits TypedDataTable(Of DetailsRow)

        Public Sub New()
            ' Labor, Material, SubCont and Total are Strings, so as in Summary they hold formatted
            ' amounts and sort as text.
            MyBase.New("Details", "Category", GetType(String), "PartPluralText", GetType(String), "Description", GetType(String), "Labor", GetType(String), "Material", GetType(String), "PartTypeImage", GetType(Byte()), "Qty", GetType(Integer), "SubCont", GetType(String), "Total", GetType(String), "PartN", GetType(String), "SupplierPartN", GetType(String))
        End Sub

        Public Function NewDetailsRow() As DetailsRow
            Return NewTypedRow()
        End Function
    End Class

    Public Class DetailsRow
        Inherits DataRow

        Protected Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Category() As String
            Get
                ' A DBNull Category throws on read here, the same as in Summary.
                Return Me("Category")
            End Get
            Set(ByVal value As String)
                Me("Category") = value
            End Set
        End Property

        Public Property PartPluralText() As String
            Get
                ' PartPluralText reads like the other text cells: it is converted on read and
                ' throws on DBNull.
                Return Me("PartPluralText")
            End Get
            Set(ByVal value As String)
                Me("PartPluralText") = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return Me("Description")
            End Get
            Set(ByVal value As String)
                Me("Description") = value
            End Set
        End Property

        Public Property Labor() As String
            Get
                Return Me("Labor")
            End Get
            Set(ByVal value As String)
                Me("Labor") = value
            End Set
        End Property

        Public Property Material() As String
            Get
                Return Me("Material")
            End Get
            Set(ByVal value As String)
                Me("Material") = value
            End Set
        End Property

        Public Property PartTypeImage() As Byte()
            Get
                ' Converts the cell to a byte array. An unset image is DBNull, which cannot
                ' convert and throws.
                Return Me("PartTypeImage")
            End Get
            Set(ByVal value As Byte())
                Me("PartTypeImage") = value
            End Set
        End Property

        Public Property Qty() As Integer
            Get
                ' Qty is an Integer, the one numeric column in Details. Assigning Nothing through
                ' the setter stores 0.
                Return Me("Qty")
            End Get
            Set(ByVal value As Integer)
                Me("Qty") = value
            End Set
        End Property

        Public Property SubCont() As String
            Get
                Return Me("SubCont")
            End Get
            Set(ByVal value As String)
                Me("SubCont") = value
            End Set
        End Property

        Public Property Total() As String
            Get
                Return Me("Total")
            End Get
            Set(ByVal value As String)
                Me("Total") = value
            End Set
        End Property

        ''' <summary>
        ''' Typed as Object, unlike the other properties. The getter returns DBNull for an unset
        ''' cell instead of throwing, and a non-string value set here is converted to the String
        ''' column, so 42 is stored as "42".
        ''' </summary>
        Public Property PartN() As Object
            Get
                Return Me("PartN")
            End Get
            Set(ByVal value As Object)
                Me("PartN") = value
            End Set
        End Property

        Public Property SupplierPartN() As Object
            Get
                ' Works like PartN: Object in, Object out, and DBNull for an unset cell.
                Return Me("SupplierPartN")
            End Get
            Set(ByVal value As Object)
                Me("SupplierPartN") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds Total, Markup and Base_Bid, all as Strings.
    ''' </summary>
    Public Class ProjectTotalsDataTable
        Inherits TypedDataTable(Of ProjectTotalsRow)

        Public Sub New()
            ' None of the three is derived from another. Each is stored as given.
            MyBase.New("ProjectTotals", "Total", GetType(String), "Markup", GetType(String), "Base_Bid", GetType(String))
        End Sub

        Public Function NewProjectTotalsRow() As ProjectTotalsRow
            Return NewTypedRow()
        End Function
    End Class

    Public Class ProjectTotalsRow
        Inherits DataRow

        Protected Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Total() As String
            Get
                Return Me("Total")
            End Get
            Set(ByVal value As String)
                Me("Total") = value
            End Set
        End Property

        Public Property Markup() As String
            Get
                ' Markup is text here, so any arithmetic on it needs parsing first.
                Return Me("Markup")
            End Get
            Set(ByVal value As String)
                Me("Markup") = value
            End Set
        End Property

        Public Property Base_Bid() As String
            Get
                ' Base_Bid keeps its underscore in both the column and the property, so code that
                ' works by column name uses "Base_Bid".
                Return Me("Base_Bid")
            End Get
            Set(ByVal value As String)
                Me("Base_Bid") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the report's switches as seventeen Boolean columns.
    ''' </summary>
    Public Class OptionsDataTable
        Inherits TypedDataTable(Of OptionsRow)

        Public Sub New()
            ' Every column is Boolean, so each cell is True, False or DBNull until it is set.
            MyBase.New("Options", "IsSummary", GetType(Boolean), "IsProject", GetType(Boolean), "IsAlternate", GetType(Boolean), "IsQty", GetType(Boolean), "IsDescription", GetType(Boolean), "IsTotal", GetType(Boolean), "IsCategory", GetType(Boolean), "IsMaterial", GetType(Boolean), "IsLabor", GetType(Boolean), "IsSubCont", GetType(Boolean), "IsPartN", GetType(Boolean), "IsSupplierPartN", GetType(Boolean), "IsLabHrs", GetType(Boolean), "IsCoCost", GetType(Boolean), "IsRlHrs", GetType(Boolean), "IsFinHrs", GetType(Boolean), "IsSubCost", GetType(Boolean))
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

        Public Property IsSummary() As Boolean
            Get
                ' Every flag getter converts to Boolean and throws on DBNull, so each of the 17
                ' flags needs a value before any flag is read.
                Return Me("IsSummary")
            End Get
            Set(ByVal value As Boolean)
                Me("IsSummary") = value
            End Set
        End Property

        Public Property IsProject() As Boolean
            Get
                Return Me("IsProject")
            End Get
            Set(ByVal value As Boolean)
                Me("IsProject") = value
            End Set
        End Property

        Public Property IsAlternate() As Boolean
            Get
                Return Me("IsAlternate")
            End Get
            Set(ByVal value As Boolean)
                Me("IsAlternate") = value
            End Set
        End Property

        Public Property IsQty() As Boolean
            Get
                Return Me("IsQty")
            End Get
            Set(ByVal value As Boolean)
                Me("IsQty") = value
            End Set
        End Property

        Public Property IsDescription() As Boolean
            Get
                Return Me("IsDescription")
            End Get
            Set(ByVal value As Boolean)
                Me("IsDescription") = value
            End Set
        End Property

        Public Property IsTotal() As Boolean
            Get
                Return Me("IsTotal")
            End Get
            Set(ByVal value As Boolean)
                Me("IsTotal") = value
            End Set
        End Property

        Public Property IsCategory() As Boolean
            Get
                Return Me("IsCategory")
            End Get
            Set(ByVal value As Boolean)
                Me("IsCategory") = value
            End Set
        End Property

        Public Property IsMaterial() As Boolean
            Get
                Return Me("IsMaterial")
            End Get
            Set(ByVal value As Boolean)
                Me("IsMaterial") = value
            End Set
        End Property

        Public Property IsLabor() As Boolean
            Get
                Return Me("IsLabor")
            End Get
            Set(ByVal value As Boolean)
                Me("IsLabor") = value
            End Set
        End Property

        Public Property IsSubCont() As Boolean
            Get
                Return Me("IsSubCont")
            End Get
            Set(ByVal value As Boolean)
                Me("IsSubCont") = value
            End Set
        End Property

        Public Property IsPartN() As Boolean
            Get
                Return Me("IsPartN")
            End Get
            Set(ByVal value As Boolean)
                ' Assigning Nothing to a Boolean parameter gives False, so these setters can clear
                ' a flag to False but never back to DBNull.
                Me("IsPartN") = value
            End Set
        End Property

        Public Property IsSupplierPartN() As Boolean
            Get
                Return Me("IsSupplierPartN")
            End Get
            Set(ByVal value As Boolean)
                Me("IsSupplierPartN") = value
            End Set
        End Property

        Public Property IsLabHrs() As Boolean
            Get
                Return Me("IsLabHrs")
            End Get
            Set(ByVal value As Boolean)
                Me("IsLabHrs") = value
            End Set
        End Property

        Public Property IsCoCost() As Boolean
            Get
                Return Me("IsCoCost")
            End Get
            Set(ByVal value As Boolean)
                Me("IsCoCost") = value
            End Set
        End Property

        Public Property IsRlHrs() As Boolean
            Get
                Return Me("IsRlHrs")
            End Get
            Set(ByVal value As Boolean)
                Me("IsRlHrs") = value
            End Set
        End Property

        Public Property IsFinHrs() As Boolean
            Get
                Return Me("IsFinHrs")
            End Get
            Set(ByVal value As Boolean)
                Me("IsFinHrs") = value
            End Set
        End Property

        Public Property IsSubCost() As Boolean
            Get
                ' Each accessor names its column as a string. Renaming a column in the constructor
                ' without renaming it here makes both accessors throw ArgumentException at run
                ' time.
                Return Me("IsSubCost")
            End Get
            Set(ByVal value As Boolean)
                Me("IsSubCost") = value
            End Set
        End Property
    End Class

End Class
