Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Switches the main window's content area between page controls, building each page type by
''' reflection on first show and reusing it afterwards, then hiding or disposing it later.
''' ShowPage sends report pages to the boilerplate page and project pages to the customers page
''' when needed, ShowPageDirectly picks the MDI or SDI path, and ActivatePageIcon highlights the
''' matching buttons in the left and top panels. Init must run first, because PerformScaling
''' divides by the reference metrics it records. SyncAll broadcasts a change to every open page,
''' and HideAllPages closes pages one per timer tick.
''' </summary>
Public Class Navigator

    ''' <summary>
    ''' Kinds of data change passed through SyncAll to each page's Sync; only PartChanged and
    ''' CategoryChanged cause requeries here, and the pages act on the rest.
    ''' </summary>
    Public Enum SyncMessage
        PartChanged
        CategoryChanged

        CustomerInfoChanged
        ProjectInfoChanged
        ProjectPartChanged
        ProjectPartAdded
        ProjectLoaded
        ProjectUnloaded

        AlternateChanged
        AlternateRemoved
        ComponentChanged
        ComponentRemoved
        AlternateAdded
        ComponentAdded

        TemplateInfoChanged
        TemplatePartChanged
        TemplateChanged

        BoilerplateProjectsChanged

        ScheduleChanged

        TimeCategoryChanged

        RoundingChanged

        Close
    End Enum


    Private Shared IsMdi As Boolean
    ''' <summary>
    ''' When True, HidePage only hides a page so that it can be shown again as it was; Init sets
    ''' it True, so pages are disposed only when forceClose is passed.
    ''' </summary>
    Private Shared UseHideOnClose As Boolean
    ''' <summary>
    ''' Reference font and text for scaling: a page whose font gives the same width and height
    ''' as this pair is left unscaled.
    ''' </summary>
    Private Shared SampleFont As New Font("Arial", 9.75, GraphicsUnit.Point)
    Private Shared SampleText As String = _
      "Quick Fox Jumped Over a Lazy Dog.!@#$%^&*()_+~`1234567890-=\/<>,?'"
    ''' <summary>
    ''' Width of SampleText in SampleFont and the height of SampleFont, measured once by Init.
    ''' </summary>
    Private Shared IniDX As Single
    Private Shared IniDY As Single

    ''' <summary>
    ''' In SDI mode, this is the first visible control in the content area, found by GetSdiPage
    ''' with no type filter.
    ''' </summary>
    Public Shared ReadOnly Property ActivePage() As PageControl
        Get
            If Not IsMdi Then Return GetSdiPage(Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Needs MainForm.This to have a window handle already, because the measuring Graphics
    ''' comes from it.
    ''' </summary>
    Public Shared Sub Init(ByVal mdi As Boolean)
        IsMdi = mdi
        Dim gr As Graphics = Graphics.FromHwnd(MainForm.This.Handle)

        IniDX = gr.MeasureString(SampleText, SampleFont).Width
        gr.Dispose()
        IniDY = SampleFont.Height

        UseHideOnClose = True
    End Sub

    ''' <summary>
    ''' OnHide goes to whichever page is visible, which may not be the page being hidden. A type
    ''' with no open page changes nothing except the icon refresh.
    ''' </summary>
    Public Shared Sub HidePage(ByVal page As Type, Optional ByVal forceClose As Boolean = False)
        Dim act As PageControl = ActivePage
        If Not act Is Nothing Then act.OnHide()
        If IsMdi Then
        Else
            Dim form As PageControl = GetSdiPage(page)
            If Not form Is Nothing Then
                If UseHideOnClose And Not forceClose Then
                    form.Hide()
                Else
                    form.Dispose()
                End If
            End If
        End If

        ' With Nothing, ActivatePageIcon picks the page that is still visible, or shows the
        ' switchboard if no page is visible.
        ActivatePageIcon(Nothing)
    End Sub

    ''' <summary>
    ''' Drives HideAllPages: each tick disposes one page, so pages close over several turns of
    ''' the message loop rather than in one pass.
    ''' </summary>
    Private Shared WithEvents Time As Timer = New Timer()

    Private Shared Sub OnTick(ByVal sender As Object, ByVal e As EventArgs) Handles Time.Tick

        ' Disposing removes a control from the collection, so the count falls each tick until
        ' only the switchboard is left. Index 0 is skipped when it is the switchboard, so the
        ' switchboard is not the page disposed.
        If MainForm.ContentArea.Controls.Count >= 2 Then
            Dim ind As Integer = 0
            If MainForm.ContentArea.Controls(ind).GetType() Is GetType(SwitchboardForm) Then ind += 1
            HidePage(MainForm.ContentArea.Controls(ind).GetType(), True)
        Else
            Time.Stop()
        End If
    End Sub

    ''' <summary>
    ''' The switchboard is shown first so that it is the page left once the timer has disposed
    ''' the others.
    ''' </summary>
    Public Shared Sub HideAllPages()
        ShowPage(GetType(SwitchboardForm))

        Time.Interval = 1
        Time.Start()
    End Sub

    ''' <summary>
    ''' PersistAs, when set, makes a page light up another type's button. A type with no open
    ''' page falls back to the switchboard, and that call comes back here through ShowPage.
    ''' </summary>
    Public Shared Sub ActivatePageIcon(ByVal pageForm As Type)
        Dim pg As PageControl
        Dim btn As Type
        If Not IsMdi Then
            pg = GetSdiPage(pageForm)
            If pg Is Nothing Then
                ShowPage(GetType(SwitchboardForm))
            Else
                If Not pg.PersistAs Is Nothing Then
                    btn = pg.PersistAs
                ElseIf Not pg Is Nothing Then
                    btn = pg.GetType()
                Else
                    ShowPage(GetType(SwitchboardForm))
                End If

                If Not btn Is Nothing Then
                    MainForm.This.pnLeft.Activate(btn)
                    MainForm.This.pnTop.Activate(btn)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Redirects in two steps. A report page opens the boilerplate page instead while no
    ''' boilerplate page exists. Any project page, that boilerplate included, then needs both
    ''' ids loaded. For example, ShowPage(FormalForm) with no boilerplate page and ProjectId 0
    ''' ends on CustomersForm.
    ''' </summary>
    Public Shared Sub ShowPage(ByVal pageForm As Type, Optional ByVal reopen As Boolean = False)
        If pageForm Is GetType(PreliminaryForm) Or _
         pageForm Is GetType(FormalForm) Or _
         pageForm Is GetType(SubcontractorForm) Or _
         pageForm Is GetType(CostStatusForm) Then
            'preliminary,formal,subcontractor,cost_status
            If GetPage(GetType(BoilerplateForm)) Is Nothing Then
                pageForm = GetType(BoilerplateForm)
            End If
        End If
        If (pageForm Is GetType(ProjectStandardForm) Or _
         pageForm Is GetType(ProjectTemplateForm) Or _
         pageForm Is GetType(BoilerplateForm)) AndAlso (CurrentState.ProjectId = 0 Or CurrentState.CustomerId = 0) Then
            MsgBox.Inform("You should first load project in Customers Manager.", Nothing)
            ShowPage(GetType(CustomersForm))
        Else
            ShowPageDirectly(pageForm, reopen)
            ActivatePageIcon(pageForm)
        End If
    End Sub

    Private Shared Sub ShowPageDirectly(ByRef pageForm As Type, Optional ByVal reopen As Boolean = False)
        If IsMdi Then
            ShowMdiPage(pageForm, reopen)
        Else
            ShowSdiPage(pageForm, reopen)
        End If

    End Sub

    ''' <summary>
    ''' MDI children are matched by the type name stored in Id. reopen closes the existing child
    ''' so that a new instance is built, scaled and shown maximized.
    ''' </summary>
    Private Shared Sub ShowMdiPage(ByRef pageForm As Type, Optional ByVal reopen As Boolean = False)

        ' do logic to show page

        Dim page As BForm = GetMdiPage(pageForm.ToString)
        If reopen And Not page Is Nothing Then
            page.Close()
            page = Nothing
        End If
        Dim constr As Reflection.ConstructorInfo
        If page Is Nothing Then
            ' Each page type needs a public parameterless constructor for this lookup to
            ' return one.
            constr = pageForm.GetConstructor(Type.EmptyTypes)
            page = constr.Invoke(Nothing)
            PerformScaling(page)
        End If

        If page.Visible Then
            page.BringToFront()
        Else

            page.Id = pageForm.ToString
            page.MdiParent = MainForm.This
            page.Show()
        End If

        page.WindowState = FormWindowState.Maximized
    End Sub


    ''' <summary>
    ''' A new page is docked to fill the content area. BringToFront puts the requested page on
    ''' top of the pages that are hidden or still open.
    ''' </summary>
    Private Shared Sub ShowSdiPage(ByRef pageForm As Type, Optional ByVal reopen As Boolean = False)
        Dim actPage As PageControl = ActivePage

        If Not actPage Is Nothing Then actPage.OnHide()

        Dim page As PageControl = GetSdiPage(pageForm)
        If reopen And Not page Is Nothing Then
            page.Dispose()
            page = Nothing
        End If

        ' After the reopen branch, page is Nothing anyway, so this branch covers both missing
        ' pages and reopened pages.
        If page Is Nothing Or reopen Then

            ' this is time consuming part, reflection is another cause
            If pageForm Is GetType(ProjectStandardForm) Or pageForm Is GetType(CustomersForm) _
                Or pageForm Is GetType(PartsForm) Or pageForm Is GetType(TemplatesForm) Then

                ' Only these slower pages get the busy cursor, and it is reset once
                ' construction ends.
                MainForm.This.Cursor = Cursors.AppStarting
            End If

            Dim constr As Reflection.ConstructorInfo
            constr = pageForm.GetConstructor(Type.EmptyTypes)
            page = constr.Invoke(Nothing)

            PerformScaling(page)
            ' Id holds the Type itself, which GetSdiPage compares by reference.
            page.Id = pageForm
            page.Dock = DockStyle.Fill
            MainForm.ContentArea.Controls.Add(page)
            MainForm.This.Cursor = Cursors.Default
        End If

        page.BringToFront()
        page.Show()
        page.OnShow()

        MainForm.This.ActiveControl = page
    End Sub

    ''' <summary>
    ''' Scales a page by the ratio of its font's metrics to the reference ones. Example:
    ''' SampleText measures 330 px in the page font against an IniDX of 300, so deltaX is 1.1;
    ''' an equal font height gives a deltaY of 1, and the page is stretched horizontally only.
    ''' </summary>
    Private Shared Sub PerformScaling(ByVal ctrl As Control)

        Dim gr As Graphics = Graphics.FromHwnd(MainForm.This.Handle)
        Dim deltaX As Single = gr.MeasureString(SampleText, ctrl.Font).Width / IniDX
        gr.Dispose()
        Dim deltaY As Single = ctrl.Font.Height / IniDY

        ' Arial at 9 points or less gets 0.08 added to the horizontal factor, so even a
        ' measured ratio of exactly 1 leads to scaling.
        If ctrl.Font.FontFamily.Name.ToLower = "arial" And ctrl.Font.Size <= 9 Then
            deltaX += 0.08
        End If

        If deltaX <> 1 Or deltaY <> 1 Then ctrl.Scale(deltaX, deltaY)
    End Sub


    ''' <summary>
    ''' Returns the open page for the type whether it is visible or hidden; ShowPage uses it to
    ''' test whether a boilerplate page exists.
    ''' </summary>
    Public Shared Function GetPage(ByVal pageForm As Type) As PageControl

        If Not IsMdi Then Return GetSdiPage(pageForm)

    End Function


    Private Shared Function GetMdiPage(ByVal pageId As String) As BForm
        Dim page As BForm
        For Each page In MainForm.This.MdiChildren()
            If page.Id = pageId Then Return page
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Treats every control in the content area as a PageControl. Nothing selects the first
    ''' visible page; a type selects the page whose Id is that same Type.
    ''' </summary>
    Private Shared Function GetSdiPage(ByVal pageForm As Type) As PageControl
        Dim page As PageControl
        For Each ctrl As Control In MainForm.ContentArea.Controls
            page = ctrl
            If pageForm Is Nothing Then
                If page.Visible Then Return page
            ElseIf page.Id Is pageForm Then
                Return page
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Requeries the shared tables before any page syncs, so pages read fresh rows; a category
    ''' change requeries categories before parts. Hidden pages get the message too.
    ''' </summary>
    Public Shared Sub SyncAll(ByVal action As SyncMessage)
        Dim ctrl As Control
        Dim page As PageControl

        MainForm.This.Cursor = Cursors.AppStarting

        If action = SyncMessage.PartChanged Then
            'parts table has to be synchronized
            Globals.Database.Parts.Requery()
        ElseIf action = SyncMessage.CategoryChanged Then
            Globals.Database.PartCategories.Requery()
            Globals.Database.Parts.Requery()
        End If

        If IsMdi Then
        Else
            For Each ctrl In MainForm.ContentArea.Controls
                If Not ctrl Is Nothing Then
                    page = ctrl
                    page.Sync(action)
                End If
            Next
        End If
        MainForm.This.Cursor = Cursors.Default
    End Sub


End Class
