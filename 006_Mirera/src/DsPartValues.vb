''' <summary>
''' A snapshot of the part being edited in PartEditForm, with its costs per unit.
''' </summary>
Public Class DsPartValues
    Inherits DataSet

    Public Class PartSnapshotDataTable
        Inherits TypedDataTable(Of PartSnapshotRow)

        Public Sub New()
            ' After the table name, each column name is paired with its type. Costs are Decimal
            ' but InstallHours is Double, so arithmetic that mixes hours with a cost needs an
            ' explicit conversion such as CDec.
            MyBase.New("PartSnapshot", "Desc", GetType(String), "Qty", GetType(Integer), "SubcontAmountInd", GetType(Boolean), "TypeId", GetType(Integer), "UnitCost", GetType(Decimal), "InstallHours", GetType(Double), "LaborCost", GetType(Decimal), "MaterialCost", GetType(Decimal), "SubcontUnitCost", GetType(Decimal), "TotalCost", GetType(Decimal))
        End Sub

        Public Function NewPartSnapshotRow() As PartSnapshotRow
            ' Returns NewTypedRow's result typed as a PartSnapshotRow, so callers need no cast.
            Return NewTypedRow()
        End Function
    End Class

    Public Class PartSnapshotRow
        Inherits DataRow

        ''' <summary>
        ''' Protected Friend because only a DataTable supplies a DataRowBuilder, so rows come from
        ''' NewPartSnapshotRow, not from New.
        ''' </summary>
        Protected Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Desc() As String
            Get
                ' Each getter reads its cell by name and converts it to the property type. A
                ' DBNull cell cannot convert and throws InvalidCastException.
                Return Me("Desc")
            End Get
            Set(ByVal value As String)
                Me("Desc") = value
            End Set
        End Property

        Public Property Qty() As Integer
            Get
                Return Me("Qty")
            End Get
            Set(ByVal value As Integer)
                ' Assigning Nothing through an Integer, Boolean, Decimal or Double setter stores
                ' zero or False, never DBNull.
                Me("Qty") = value
            End Set
        End Property

        Public Property SubcontAmountInd() As Boolean
            Get
                Return Me("SubcontAmountInd")
            End Get
            Set(ByVal value As Boolean)
                Me("SubcontAmountInd") = value
            End Set
        End Property

        Public Property TypeId() As Integer
            Get
                Return Me("TypeId")
            End Get
            Set(ByVal value As Integer)
                Me("TypeId") = value
            End Set
        End Property

        Public Property UnitCost() As Decimal
            Get
                Return Me("UnitCost")
            End Get
            Set(ByVal value As Decimal)
                Me("UnitCost") = value
            End Set
        End Property

        ''' <summary>
        ''' InstallHours is the one column with a null test in this row class. Check
        ''' IsInstallHoursNull before reading hours that may be unset.
        ''' </summary>
        Public Property InstallHours() As Double
            Get
                Return Me("InstallHours")
            End Get
            Set(ByVal value As Double)
                Me("InstallHours") = value
            End Set
        End Property

        Public Property LaborCost() As Decimal
            Get
                Return Me("LaborCost")
            End Get
            Set(ByVal value As Decimal)
                Me("LaborCost") = value
            End Set
        End Property

        Public Property MaterialCost() As Decimal
            Get
                Return Me("MaterialCost")
            End Get
            Set(ByVal value As Decimal)
                Me("MaterialCost") = value
            End Set
        End Property

        Public Property SubcontUnitCost() As Decimal
            Get
                Return Me("SubcontUnitCost")
            End Get
            Set(ByVal value As Decimal)
                Me("SubcontUnitCost") = value
            End Set
        End Property

        Public Property TotalCost() As Decimal
            Get
                ' TotalCost is stored as given. Nothing here derives it from the unit, labour,
                ' material or subcontract costs.
                Return Me("TotalCost")
            End Get
            Set(ByVal value As Decimal)
                Me("TotalCost") = value
            End Set
        End Property

        Public Function IsInstallHoursNull() As Boolean
            ' True when the InstallHours cell holds DBNull, which is the case where the Double
            ' getter above would throw.
            Return IsNull("InstallHours")
        End Function
    End Class

End Class
