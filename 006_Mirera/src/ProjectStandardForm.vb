Imports System.Data
Imports Mirera.Platform
Imports Mirera.GuiComponents
Imports Mirera.Controls

Partial Public Class ProjectStandardForm
    Inherits PageControl

    Friend WithEvents rbTree As System.Windows.Forms.RadioButton
    Friend WithEvents cbCategories As Mirera.GuiComponents.PartCategoriesComboBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnPartPreview As System.Windows.Forms.Panel
    Friend WithEvents slPartTitle As BLabel
    Friend WithEvents rbFlat As System.Windows.Forms.RadioButton
    Friend WithEvents slPartQty As BLabel
    Friend WithEvents tbQty As BTextBox
    Friend WithEvents bnSave As BButtonSave
    Friend WithEvents pnTreeView As System.Windows.Forms.Panel
    Friend WithEvents tvParts As BTreeView
    Friend WithEvents pnMainContent As System.Windows.Forms.Panel
    Friend WithEvents BLabel5 As BLabel
    Friend WithEvents BLabel6 As BLabel
    Friend WithEvents BLabel7 As BLabel
    Friend WithEvents slCTotal As BLabel
    Friend WithEvents slCLabor As BLabel
    Friend WithEvents slDelimiter1 As BLabel
    Friend WithEvents slCMaterial As BLabel
    Friend WithEvents slCSubCont As BLabel
    Friend WithEvents pnCounts As System.Windows.Forms.Panel
    Friend WithEvents bnAddPart As BButtonNewLarge
    Friend WithEvents pnLeftContent As System.Windows.Forms.Panel
    Friend WithEvents BLabel8 As BLabel
    Friend WithEvents tbDescription As BTextBox
    Friend WithEvents pnMama As System.Windows.Forms.Panel
    Friend WithEvents lvDetails As EditableListView
    Friend WithEvents chCategory As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents chMaterialCost As System.Windows.Forms.ColumnHeader
    Friend WithEvents chLaborCost As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvParts As EditableListView
    Friend WithEvents BLabel3 As BLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents BLabel4 As BLabel
    Friend WithEvents pnFlatView As System.Windows.Forms.Panel

    ''' <summary>
    ''' Single-row table for the project header. It is filled outside the lines shown here.
    ''' </summary>
    Private ProjectInfoTable As DBManager.SingleDataTable
    Private PartsTable As DataTable
    ''' <summary>
    ''' Rows of parts for the open project, alternate or component, and the source for
    ''' PopulateDetails. Each row must carry project_part_id, type_id, qty, part_title,
    ''' category_title, material_cost, labor_cost, subcont_unit_cost and total_cost.
    ''' </summary>
    Private ProjectPartsTable As DataTable
    ''' <summary>
    ''' Rows of costs per category that PopulateSummary turns one-for-one into lvSummary items. It
    ''' needs category_title, install_hours, material_cost, company_unit_cost, rough_hours,
    ''' finish_hours, subcont_unit_cost and total_cost.
    ''' </summary>
    Private ProjectCategoriesTable As DataTable
    Private ProjectAltsTable As DataTable
    ''' <summary>
    ''' Created in InitInterface. It supplies the shared image list and the plural type text, so it
    ''' must exist before PopulateDetails runs.
    ''' </summary>
    Private PartTypesObj As Mirera.GuiComponents.PartTypes
    Private CurPartId As Long
    ''' <summary>
    ''' Set once in the constructor to the same value as ViewType. ViewType is Public and can be
    ''' reassigned from outside, while this field keeps the view the form was opened with.
    ''' </summary>
    Private ViewTypeOrigin As ViewTypes
    Public ViewType As ViewTypes
    Private AltsSumMarkup As Decimal
    ''' <summary>
    ''' Set only in the constructor, before any population runs. It is Protected so derived forms
    ''' can read it.
    ''' </summary>
    Protected ProjectId As Long
    Private MarkupChanged As Boolean = False
    Private CloseCalled As Boolean = False
    Private PercentChanging As Boolean = False
    Private components As System.ComponentModel.IContainer
    Private callCount As Integer
    Private reportShowOk As Boolean = True

    ''' <summary>
    ''' Parses whatever text tbBaseBid currently shows. The result therefore follows the displayed
    ''' value, including unsaved edits, rather than any stored figure.
    ''' </summary>
    Public ReadOnly Property CurrentBid() As Double
        Get
            Dim bid As Double = Formats.StringToMoney(tbBaseBid.Text, 0)
            Return bid
        End Get
    End Property

    ''' <summary>
    ''' Parses the displayed text of tbTotal the same way CurrentBid parses the base bid.
    ''' </summary>
    Public ReadOnly Property CurrentTotal() As Double
        Get
            Dim total As Double = Formats.StringToMoney(tbTotal.Text, 0)
            Return total
        End Get
    End Property

    ''' <summary>
    ''' Parses the alternate bid text box. In Project view this box is inside pnACFields, which
    ''' InitInterface hides, but it is still read.
    ''' </summary>
    Public ReadOnly Property CurrentAltBid() As Double
        Get
            Dim bid As Double = Formats.StringToMoney(tbAltBaseBid.Text, 0)
            Return bid
        End Get
    End Property

    ''' <summary>
    ''' Round-trips through the Text of udPercentMarkup rather than its Value. The getter parses the
    ''' text as an integer, and the setter writes the number back as a string.
    ''' </summary>
    Public Property CurrentMarkupPercent() As Integer
        Get
            Dim percent As Integer = Formats.StringToInt(udPercentMarkup.Text, 0)
            Return percent
        End Get
        Set(ByVal value As Integer)
            udPercentMarkup.Text = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Opens the form for the project held in CurrentState, always in Project view.
    ''' </summary>
    Public Sub New()
        Me.New(CurrentState.ProjectId, ViewTypes.Project)
    End Sub

    ''' <summary>
    ''' The order matters. Controls exist only after InitializeComponent, and ProjectId and ViewType
    ''' must be set before InitInterface, which branches on ViewType. InitInterface also creates
    ''' PartTypesObj, which the part lists rely on. After that, the header, alternates and data are
    ''' loaded.
    ''' </summary>
    Public Sub New(ByVal newProjectId As Long, ByVal type As ViewTypes)
        Call MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        ProjectId = newProjectId
        ViewType = type

        ViewTypeOrigin = type
        InitInterface()
        PopulateProjectInfo()
        PopulateAlts()

        PopulateData(True, False)
    End Sub

    '==========================================================================
    ' PRIVATE
    '==========================================================================

#Region " Private "

    ''' <summary>
    ''' Lays out the form for the view type. For example, Component view shows pnHeader and
    ''' pnACFields, shrinks pnMainContent by 110, hides all markup and bid controls, and shows
    ''' bnClose. Project view shows pnAlts and moves pnMainContent to one pixel below pnTopContent.
    ''' </summary>
    Private Sub InitInterface()
        ' Each visibility line assigns the result of the comparison, so exactly one of pnAlts and
        ' pnAltStatus is visible unless the view is Component, in which case both are hidden.
        pnAlts.Visible = ViewType = ViewTypes.Project
        pnAltStatus.Visible = ViewType = ViewTypes.Alternate

        pnACFields.Visible = ViewType <> ViewTypes.Project
        If pnACFields.Visible Then
            pnACFields.BringToFront()
            pnDelCh.BringToFront()
        End If

        pnHeader.Visible = ViewType <> ViewTypes.Project

        ' IIf evaluates both strings and returns Object, which is converted implicitly. In Project
        ' view the text is still set, but pnHeader is hidden.
        slHeader.Text = IIf(ViewType = ViewTypes.Alternate, "Alternate", "Component")
        slHeader.Font = Skin.GetFont("General", "BoldFont", "", "")

        If ViewType <> ViewTypes.Project Then
            ' The height change is relative, so it assumes InitInterface runs once per form. A
            ' second call would shrink the panel by another 110.
            pnMainContent.Height -= 110     'extra space for pnTopContent
            If ViewType = ViewTypes.Alternate Then
                ' Only the label changes here. Alternates keep the markup controls that Component
                ' view hides below.
                slBaseBid.Text = "Alt. Bid:"
                bnDuplicate.Text = "   Duplicate Alternate..."
            Else
                slPercent.Hide()
                slBaseBid.Hide()
                slMarkup.Hide()
                tbMarkup.Hide()
                tbBaseBid.Hide()
                udPercentMarkup.Hide()
                bnDuplicate.Text = "   Duplicate Component..."
            End If
            ' In Project view both radio buttons end up unchecked.
            rbAlternate.Checked = ViewType = ViewTypes.Alternate
            rbComponent.Checked = ViewType = ViewTypes.Component
        Else
            pnMainContent.Top = pnTopContent.Bottom + 1
        End If

        bnClose.Visible = ViewType <> ViewTypes.Project

        SetCustomerName()
        ' A new PartTypes is created per form, and its one image list is shared by the tree, the
        ' flat parts list and the details list. This is why type_id can index images in all three.
        PartTypesObj = New PartTypes()
        tvParts.ImageList = PartTypesObj.ImagesList
        lvParts.SmallImageList = PartTypesObj.ImagesList

        lvDetails.SmallImageList = PartTypesObj.ImagesList

        SwtchPartView(True)

        ' tbCustomer, tbAltTitle, tbAltBaseBid, tbBaseBid and tbTotal are not among the controls
        ' passed here.
        bnSave.WatchChanges(New Control() {tbAltDate, cbAltStatus, tbDescription, tbDate, tbTitle, tbMarkup, udPercentMarkup}, Nothing, Nothing, DataRowState.Unchanged)
        ' chQty is the only column the user can edit in place. Every edit is routed through
        ' Qty_Changing before it is accepted.
        lvDetails.EditableColumns = New ColumnHeader() {chQty}
        lvDetails.ColumnChanging = New EditableListView.ColumnChangeHandler(AddressOf Qty_Changing)

        bnAddPart.Text = "Add" + vbCrLf + "Part"

        ' These handlers are attached with AddHandler rather than Handles. chbTotal and
        ' chbTotalSum share one handler, so both checkboxes run the same code.
        AddHandler chbTotalSum.CheckedChanged, AddressOf chbTotalSum_CheckedChanged
        AddHandler chbTotal.CheckedChanged, AddressOf chbTotalSum_CheckedChanged
        AddHandler rbDetails.CheckedChanged, AddressOf rbDetails_CheckedChanged
    End Sub

    ''' <summary>
    ''' The name comes from CurrentState, not from ProjectInfoTable. It shows the current customer
    ''' whichever project id was passed in.
    ''' </summary>
    Private Sub SetCustomerName()
        tbCustomer.Text = CurrentState.CustomerFullName
    End Sub


    ''' <summary>
    ''' Refills the combo, passing in its own current SelectedId and the "All Categories" text.
    ''' </summary>
    Private Sub PopulateCategories()
        cbCategories.Populate(cbCategories.SelectedId, "All Categories")
    End Sub

    ''' <summary>
    ''' Rebuilds lvSummary from scratch on each call, so an empty ProjectCategoriesTable leaves the
    ''' list empty. BeginUpdate and EndUpdate keep the list from repainting once per added row.
    ''' </summary>
    Private Sub PopulateSummary()
        lvSummary.BeginUpdate()
        lvSummary.Items.Clear()
        For Each row As DataRow In ProjectCategoriesTable.Rows
            ' The column order is title, install hours, material, company unit cost, rough hours,
            ' finish hours, subcontract and total, and it must match the headers of lvSummary. The
            ' array element is String while row.Item returns Object, so a DBNull category_title
            ' fails the implicit conversion.
            Dim s() As String = {row.Item("category_title"), _
                                 Formats.DoubleToString(row.Item("install_hours"), "0.0", 1), _
                                 Formats.MoneyToString(row.Item("material_cost"), "$0.00"), _
                                 Formats.MoneyToString(row.Item("company_unit_cost"), "$0.00"), _
                                 Formats.DoubleToString(row.Item("rough_hours"), "0.0", 4), _
                                 Formats.DoubleToString(row.Item("finish_hours"), "0.0", 4), _
                                 Formats.MoneyToString(row.Item("subcont_unit_cost"), "$0.00"), _
                                 Formats.MoneyToString(row.Item("total_cost"), "$0.00")}
            Dim li As New ListViewItem(s)
            lvSummary.Items.Add(li)
        Next
        lvSummary.EndUpdate()
    End Sub

    ''' <summary>
    ''' Rebuilds lvDetails with one item per ProjectPartsTable row, keyed by the part's
    ''' project_part_id.
    ''' </summary>
    Private Sub PopulateDetails()
        lvDetails.BeginUpdate()
        lvDetails.Items.Clear()
        For Each row As DataRow In ProjectPartsTable.Rows
            ' The id goes through CLng before CStr, so a stored value of 42 becomes "42" whatever
            ' numeric type the column holds.
            Dim li As ListViewItem = New UniqueListViewItem(CStr(CLng(row.Item("project_part_id"))))
            ' type_id is used directly as a position in PartTypesObj.ImagesList. Part type ids and
            ' image order must therefore line up, or the wrong icon shows.
            li.ImageIndex = row.Item("type_id")

            ' qty is the first subitem and sits under the editable chQty column. The type text is
            ' suffixed with " of", so if PluralText returns T for a type, the column reads "T of"
            ' before the part title.
            li.SubItems.AddRange(New String() {row.Item("qty"), _
                                 PartTypesObj.PluralText(row.Item("type_id")) + " of", _
                                 row.Item("part_title"), _
                                 row.Item("category_title"), _
                                 Formats.MoneyToString(row.Item("material_cost"), "$0.00"), _
                                 Formats.MoneyToString(row.Item("labor_cost"), "$0.00"), _
                                 Formats.MoneyToString(row.Item("subcont_unit_cost"), "$0.00"), _
                                 Formats.MoneyToString(row.Item("total_cost"), "$0.00")})

            lvDetails.Items.Add(li)
        Next
        lvDetails.EndUpdate()
    End Sub

#End Region

End Class
