''' <summary>
''' The tables of the proposal and cost status reports, filled in memory by PrintingForm,
''' BoilerplateForm and ProposalBaseForm; the reports find them by table name.
''' </summary>
Public Class ProposalDataset
    Inherits DataSet

    ''' <summary>
    ''' Id is the value that Categories, Alternates, Payment and Payments rows carry in ProjectId.
    ''' No key or DataRelation is declared in this data set, so the link holds only by equal values,
    ''' and nothing stops duplicate or dangling Ids.
    ''' </summary>
    Public Class ProjectsDataTable
        Inherits TypedDataTable(Of DataRow)

        Public Sub New()
            ' Arguments go as name and type pairs in column order, and TypedDataTable makes each
            ' pair into a column. So in a new row HasAcceptedAlternates and HasUndecidedAlternates
            ' start as False, while Title, Total, Rank and the rest start as DBNull.
            MyBase.New("Projects", "Id", GetType(Long), "Title", GetType(String), "Description", GetType(String), "Total", GetType(Double), "HasAcceptedAlternates", GetType(Boolean), "HasUndecidedAlternates", GetType(Boolean), "Rank", GetType(Integer))
        End Sub
    End Class

    Public Class CategoriesDataTable
        Inherits TypedDataTable(Of DataRow)

        Public Sub New()
            ' Both Id and CategoryId are Long columns. Parts rows carry a CategoryId and a
            ' ProjectId of the same type, and these too are matched only by value.
            MyBase.New("Categories", "Id", GetType(Long), "CategoryId", GetType(Long), "Title", GetType(String), "Rank", GetType(Long), "Description", GetType(String), "ProjectId", GetType(Long))
        End Sub
    End Class

    Public Class PartsDataTable
        Inherits TypedDataTable(Of DataRow)

        Public Sub New()
            ' Parts has no Id of its own, so a part row can be told apart only by its CategoryId,
            ' ProjectId, Rank and text.
            MyBase.New("Parts", "Title", GetType(String), "Description", GetType(String), "CategoryId", GetType(Long), "ProjectId", GetType(Long), "Rank", GetType(Long))
        End Sub
    End Class

    Public Class ScheduleDataTable
        Inherits TypedDataTable(Of DataRow)

        Public Sub New()
            MyBase.New("Schedule", "Title", GetType(String), "Description", GetType(String))
        End Sub
    End Class

    Public Class CustomerDataTable
        Inherits TypedDataTable(Of DataRow)

        Public Sub New()
            MyBase.New("Customer", "Name", GetType(String), "Street", GetType(String), "Address", GetType(String), "Phones", GetType(String))
        End Sub
    End Class

    Public Class CompanyDataTable
        Inherits TypedDataTable(Of DataRow)

        Public Sub New()
            MyBase.New("Company", "Title", GetType(String), "Street", GetType(String), "Address", GetType(String), "Phones", GetType(String))
        End Sub
    End Class

    Public Class GeneralDataTable
        Inherits TypedDataTable(Of DataRow)

        Public Sub New()
            ' ReportDate is a String column, so a date is stored already formatted. Image holds
            ' raw bytes.
            MyBase.New("General", "ReportTitle", GetType(String), "ProjectsSectionTitle", GetType(String), "ReportDate", GetType(String), "Image", GetType(Byte()))
        End Sub
    End Class

    Public Class OptionsDataTable
        Inherits TypedDataTable(Of OptionsRow)

        Public Sub New()
            ' All of these columns except CustomerInfoType are Boolean, so TypedDataTable starts
            ' them as False. Its rows are built as OptionsRow because that is the TRow given here.
            MyBase.New("Options", "ProjectsAreMultiple", GetType(Boolean), "ReportIsFormal", GetType(Boolean), "HasImageGallery", GetType(Boolean), "HasAlternates", GetType(Boolean), "HasProjectCost", GetType(Boolean), "CustomerInfoType", GetType(String), "HasLogo", GetType(Boolean), "HasPayment", GetType(Boolean))
        End Sub

        ''' <summary>
        ''' Gives a new OptionsRow that is not yet in the table, as DataTable.NewRow does. The
        ''' caller sets its fields and adds it with Rows.Add before a report can see it. The cast
        ''' inside NewTypedRow holds because GetRowType and NewRowFromBuilder both name OptionsRow.
        ''' </summary>
        Public Function NewOptionsRow() As OptionsRow
            Return NewTypedRow()
        End Function
    End Class

    Public Class OptionsRow
        Inherits DataRow

        ''' <summary>
        ''' TypedDataTable.NewRowFromBuilder finds this constructor by reflection with non-public
        ''' binding flags. If it is removed, or its single DataRowBuilder parameter is changed,
        ''' every new row fails with MissingMethodException.
        ''' </summary>
        Protected Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Each property reads and writes its column by name, so the name must match the one given
        ''' to the OptionsDataTable constructor, or the access throws ArgumentException. The stored
        ''' Object is converted late, so a Boolean column set to DBNull throws InvalidCastException
        ''' when read.
        ''' </summary>
        Public Property ProjectsAreMultiple() As Boolean
            Get
                Return Me("ProjectsAreMultiple")
            End Get
            Set(ByVal value As Boolean)
                Me("ProjectsAreMultiple") = value
            End Set
        End Property

        Public Property ReportIsFormal() As Boolean
            Get
                Return Me("ReportIsFormal")
            End Get
            Set(ByVal value As Boolean)
                Me("ReportIsFormal") = value
            End Set
        End Property

        Public Property HasImageGallery() As Boolean
            Get
                Return Me("HasImageGallery")
            End Get
            Set(ByVal value As Boolean)
                Me("HasImageGallery") = value
            End Set
        End Property

        Public Property HasAlternates() As Boolean
            Get
                Return Me("HasAlternates")
            End Get
            Set(ByVal value As Boolean)
                Me("HasAlternates") = value
            End Set
        End Property

        Public Property HasProjectCost() As Boolean
            Get
                Return Me("HasProjectCost")
            End Get
            Set(ByVal value As Boolean)
                Me("HasProjectCost") = value
            End Set
        End Property

        ''' <summary>
        ''' This column has no default, unlike the Boolean ones, so it holds DBNull until it is set,
        ''' and reading it before then throws InvalidCastException.
        ''' </summary>
        Public Property CustomerInfoType() As String
            Get
                Return Me("CustomerInfoType")
            End Get
            Set(ByVal value As String)
                Me("CustomerInfoType") = value
            End Set
        End Property

        Public Property HasLogo() As Boolean
            Get
                Return Me("HasLogo")
            End Get
            Set(ByVal value As Boolean)
                Me("HasLogo") = value
            End Set
        End Property

        Public Property HasPayment() As Boolean
            Get
                Return Me("HasPayment")
            End Get
            Set(ByVal value As Boolean)
                Me("HasPayment") = value
            End Set
        End Property
    End Class

    Public Class AlternatesDataTable
        Inherits TypedDataTable(Of DataRow)

        Public Sub New()
            ' Status is a free String, and nothing here limits its values.
            MyBase.New("Alternates", "Id", GetType(Long), "ProjectId", GetType(Long), "Title", GetType(String), "Description", GetType(String), "Total", GetType(Double), "Status", GetType(String))
        End Sub
    End Class

    Public Class PaymentDataTable
        Inherits TypedDataTable(Of PaymentRow)

        Public Sub New()
            ' Holds a paid-to-date figure per ProjectId as a Double. Payments holds single
            ' payments with Amount as Decimal, and nothing here keeps this figure equal to the sum
            ' of those Amounts.
            MyBase.New("Payment", "ProjectId", GetType(Long), "PaidToDate", GetType(Double))
        End Sub

        Public Function NewPaymentRow() As PaymentRow
            Return NewTypedRow()
        End Function
    End Class

    ''' <summary>
    ''' Adds no properties, so its columns are read by name as on a plain DataRow. The constructor
    ''' exists for the same reflection call as OptionsRow's.
    ''' </summary>
    Public Class PaymentRow
        Inherits DataRow

        Protected Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class PaymentsDataTable
        Inherits TypedDataTable(Of PaymentsRow)

        Public Sub New()
            MyBase.New("Payments", "ProjectId", GetType(Long), "Amount", GetType(Decimal), "DateReceived", GetType(Date), "Comment", GetType(String))
        End Sub

        Public Function NewPaymentsRow() As PaymentsRow
            Return NewTypedRow()
        End Function
    End Class

    Public Class PaymentsRow
        Inherits DataRow

        Protected Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
    End Class

    Public Class ImageGalleryDataTable
        Inherits TypedDataTable(Of DataRow)

        Public Sub New()
            ' ImageGallery and ImageGallery1 share one column layout and differ only in table
            ' name, which is what a report matches on.
            MyBase.New("ImageGallery", "Caption", GetType(String), "Image", GetType(Byte()), "lnk", GetType(Integer))
        End Sub
    End Class

    Public Class ImageGallery1DataTable
        Inherits TypedDataTable(Of DataRow)

        Public Sub New()
            MyBase.New("ImageGallery1", "Caption", GetType(String), "Image", GetType(Byte()), "lnk", GetType(Integer))
        End Sub
    End Class

End Class
