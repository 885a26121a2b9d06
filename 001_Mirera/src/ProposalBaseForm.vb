Partial Public Class ProposalBaseForm : Inherits Mirera.PageControl

    'Base Form for Proposals
    Enum ViewTypes
        Preliminary
        Formal
        Subcontractor
    End Enum

    ''' <summary>
    ''' Defaults to the Preliminary view and chains to the typed constructor, so
    ''' InitializeComponent runs only once per instance.
    ''' </summary>
    Public Sub New()
        Me.New(ViewTypes.Preliminary)
    End Sub
    ''' <summary>
    ''' Runs the base PageControl constructor before InitializeComponent, so the designer
    ''' controls are added to an already constructed page.
    ''' </summary>
    Public Sub New(ByVal view As ViewTypes)
        MyBase.New()
        ViewType = view


        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub


    Private ViewType As ViewTypes
    Private CategoriesTable As DataTable
    Private CheckedCategoriesTable As DataTable
    Private PartsTable As DataTable
    Private PartTypesObj As Mirera.GuiComponents.PartTypes

    Private CheckedCategories As Hashtable

    Private CurProjectId As String

    Private isFillingCategories As Boolean = False
    Private CategorySelectOrigin As Boolean = False


End Class
