Public Class LeftPanel
    Inherits System.Windows.Forms.Panel
    ''' <summary>
    ''' Top-level buttons sit directly on the panel; ibSView and ibTView live inside pnCSub, and the
    ''' five report buttons live inside pnRSub, so moving a submenu panel moves its buttons with it.
    ''' </summary>
    Private ibCustomers, ibProjects, ibReports, ibSView, ibTView, ibBoilerplate, ibPreliminary, ibFormal, ibSubcontractor, ibPayment As ImageButton
    ''' <summary>
    ''' pnCSub is the projects submenu and pnRSub the reports submenu; each is Visible only while it
    ''' is out or sliding, and SlidingIn hides it once it is back in its resting place.
    ''' </summary>
    Private pnCSub, pnRSub As Panel
    ''' <summary>
    ''' CSubSlider only ever moves pnCSub, RSubSlider only pnRSub, and ReportsSlider only ibReports,
    ''' which is pushed down to make room while the projects submenu is open.
    ''' </summary>
    Private CSubSlider, RSubSlider, ReportsSlider As SlideOperator
    ''' <summary>
    ''' The button for the page last passed to Activate; Nothing when that page type has no button,
    ''' and SlidingOut pushes it again once a submenu finishes opening.
    ''' </summary>
    Private ActiveImageButton As ImageButton
    ''' <summary>
    ''' Resting positions recorded by Construct, used as the target when a submenu or the reports
    ''' button slides back in.
    ''' </summary>
    Private CSubTop, RSubTop, ReportsTop As Integer
    ''' <summary>
    ''' Holds "sliding in" from when Activate starts closing pnRSub until SlidingIn clears it,
    ''' because pnRSub stays Visible during that slide and Visible alone cannot tell closing from
    ''' open.
    ''' </summary>
    Private RSubStatus As String
    ''' <summary>
    ''' Out speeds are passed to Draw as they are; Activate passes the off speeds negated when
    ''' sliding back. These fields are read from the skin before the constructor body runs.
    ''' </summary>
    Private SlideOutSpeed As Integer = Skin.GetInt("LeftPanel", "SlidingMenus", "SlidingOutSpeed", "")
    Private SlideOffSpeed As Integer = Skin.GetInt("LeftPanel", "SlidingMenus", "SlidingOffSpeed", "")
    Private DiddleOutSpeed As Integer = Skin.GetInt("LeftPanel", "SlidingMenus", "DiddlingOutSpeed", "")
    Private DiddleOffSpeed As Integer = Skin.GetInt("LeftPanel", "SlidingMenus", "DiddlingOffSpeed", "")
    Public Sub New()
        CSubSlider = New SlideOperator
        RSubSlider = New SlideOperator
        ReportsSlider = New SlideOperator
        ' In design mode only the sliders exist; no child controls are built, so the other methods
        ' expect a runtime instance.
        If Globals.IsDesignMode = False Then Me.Construct()
    End Sub
    ''' <summary>
    ''' Marks the button that belongs to form type fr and opens or closes submenus so that it is
    ''' visible. Returns False when fr maps to no button, and True otherwise, including when that
    ''' button is already active.
    ''' </summary>
    Public Function Activate(ByVal fr As System.Type) As Boolean
        Dim ib As ImageButton
        If fr Is GetType(CustomersForm) Then : ib = ibCustomers
        ElseIf fr Is GetType(ProjectStandardForm) Then : ib = ibSView
        ElseIf fr Is GetType(ProjectTemplateForm) Then : ib = ibTView
        ElseIf fr Is GetType(BoilerplateForm) Then : ib = ibBoilerplate
        ElseIf fr Is GetType(PreliminaryForm) Then : ib = ibPreliminary
        ElseIf fr Is GetType(FormalForm) Then : ib = ibFormal
        ElseIf fr Is GetType(SubcontractorForm) Then : ib = ibSubcontractor
        ElseIf fr Is GetType(CostStatusForm) Then : ib = ibPayment
        End If

        ' Nothing to do when the same button is requested twice; the submenus are already in the
        ' right state.
        If ActiveImageButton Is ib Then
            Activate = True
        Else
            ActiveImageButton = ib
            ' Every top-level button is reset, and below only the open submenu's buttons are, so
            ' exactly one button ends up pushed.
            ibCustomers.Normalize()
            ibProjects.Normalize()
            ibReports.Normalize()
            If pnCSub.Visible Then
                ibSView.Normalize()
                ibTView.Normalize()
                ' The projects submenu is closed only when the new button lies outside it, since a
                ' switch between standard and template view keeps it open.
                If Not ib Is ibSView And Not ib Is ibTView Then
                    ' A slide still running is finished before a new Draw is started on the same
                    ' slider, so two movements never run on one control at once.
                    If Not ReportsSlider.IsReady Then ReportsSlider.Finish()
                    If Not CSubSlider.IsReady Then CSubSlider.Finish()
                    ' Both closing slides call SlidingIn on arrival; the one for ibReports then
                    ' opens pnRSub if the new button is a report, chaining the reports submenu
                    ' after the projects submenu has made room.
                    ReportsSlider.Draw(ibReports, ReportsTop, ibReports.Left, -DiddleOffSpeed, 0, 1, AddressOf SlidingIn)
                    CSubSlider.Draw(pnCSub, CSubTop, ibProjects.Left, -SlideOffSpeed, 0, 1, AddressOf SlidingIn)
                End If
            ElseIf pnRSub.Visible Then
                ibBoilerplate.Normalize()
                ibPreliminary.Normalize()
                ibFormal.Normalize()
                ibSubcontractor.Normalize()
                ibPayment.Normalize()
                If Not ib Is ibBoilerplate And Not ib Is ibPreliminary And Not ib Is ibFormal And Not ib Is ibSubcontractor And Not ib Is ibPayment Then
                    If Not RSubSlider.IsReady Then RSubSlider.Finish()
                    ' Set before the slide starts so that a report chosen again while pnRSub is
                    ' still closing is treated as closed below.
                    RSubStatus = "sliding in"
                    RSubSlider.Draw(pnRSub, RSubTop, ibProjects.Left, -SlideOffSpeed, 0, 1, AddressOf SlidingIn)
                End If
            End If

            ' Runs after the normalizing and closing above, so an unmapped type still leaves all
            ' buttons reset and submenus closing.
            If ib Is Nothing Then Return False
            If ib Is ibSView Or ib Is ibTView Then
                ibProjects.Push()
                ' When the submenu is already open the button is pushed at once; otherwise
                ' SlidingOut pushes it when the opening slide ends.
                If Not pnCSub.Visible Then
                    DrawOut(pnCSub)
                Else
                    ib.Push()
                End If
            ElseIf ib Is ibBoilerplate Or ib Is ibPreliminary Or ib Is ibFormal Or ib Is ibSubcontractor Or ib Is ibPayment Then
                ibReports.Push()
                ' A closing pnRSub is still Visible, so RSubStatus is checked too. Its slide is
                ' finished at once and the submenu is opened again from the start.
                If pnRSub.Visible = False Or (RSubStatus = "sliding in") Then
                    If (RSubStatus = "sliding in") Then
                        RSubStatus = ""
                        RSubSlider.Finish()
                    End If
                    DrawOut(pnRSub)
                Else
                    ib.Push()
                End If
            Else
                ' Buttons outside both submenus, such as customers, are pushed directly with no
                ' slide.
                ib.Push()
            End If
            Return True
        End If
    End Function

    ''' <summary>
    ''' Callback passed to Draw for opening slides. Once a submenu is fully out, the active button
    ''' inside it is pushed, which Activate deliberately left for this moment.
    ''' </summary>
    Public Sub SlidingOut(ByVal ctrl As Control)
        If ctrl Is pnCSub Or ctrl Is pnRSub Then
            If Not ActiveImageButton Is Nothing Then ActiveImageButton.Push()
        End If
    End Sub
    ''' <summary>
    ''' Callback for closing slides, used to chain the next opening: a closed pnRSub leads to pnCSub
    ''' when a project view is active, and ibReports back in place leads to pnRSub when a report is
    ''' active.
    ''' </summary>
    Public Sub SlidingIn(ByVal ctrl As Control)
        If ctrl Is pnRSub Then
            ' Hiding here, not at the start of the slide, keeps the submenu drawn while it moves
            ' back behind its button.
            pnRSub.Visible = False
            RSubStatus = ""
            If ActiveImageButton Is ibSView Or ActiveImageButton Is ibTView Then DrawOut(pnCSub)
        End If
        If ctrl Is ibReports Then
            If ActiveImageButton Is ibBoilerplate Or ActiveImageButton Is ibPreliminary Or ActiveImageButton Is ibFormal Or ActiveImageButton Is ibSubcontractor Or ActiveImageButton Is ibPayment Then DrawOut(pnRSub)
        End If
        If ctrl Is pnCSub Then
            pnCSub.Visible = False
        End If

    End Sub
    ''' <summary>
    ''' Starts the opening slide for pnRSub or pnCSub, but only if the other movement it depends on
    ''' has ended. If not, nothing happens here and the SlidingIn callback of that movement calls
    ''' DrawOut again later.
    ''' </summary>
    Private Sub DrawOut(ByVal requested As Control)
        If requested Is pnRSub Then
            ' pnRSub opens below ibReports, so it waits until ibReports has stopped moving back
            ' up.
            If ReportsSlider.IsReady Then
                ibReports.Push()
                pnRSub.Visible = True
                If Not RSubSlider.IsReady Then RSubSlider.Finish()
                ' The target top is ibReports.Bottom. The panel starts with its bottom edge level
                ' with the button's bottom, so the slide covers exactly the panel's height.
                RSubSlider.Draw(pnRSub, ibReports.Bottom, ibReports.Left, SlideOutSpeed, 0, 1, AddressOf SlidingOut)
            End If

        ElseIf requested Is pnCSub Then
            ' pnCSub waits for the reports submenu to finish closing; SlidingIn for pnRSub then
            ' calls this again.
            If RSubSlider.IsReady Then
                ibProjects.Push()
                pnCSub.Visible = True
                If Not ReportsSlider.IsReady Then ReportsSlider.Finish()
                If Not CSubSlider.IsReady Then CSubSlider.Finish()
                ' ibReports moves down by pnCSub.Height, with no callback, so the opened projects
                ' submenu fits between the projects and reports buttons. For example, with
                ' ReportsTop 200 and a 60-high submenu, the target is 260.
                ReportsSlider.Draw(ibReports, ReportsTop + pnCSub.Height, ibReports.Left, DiddleOutSpeed, 0, 1, Nothing)
                CSubSlider.Draw(pnCSub, ibProjects.Bottom, ibProjects.Left, SlideOutSpeed, 0, 1, AddressOf SlidingOut)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds every control from skin values, stacking each top-level button under the previous one
    ''' plus its skin offset, then places each submenu out of sight behind its parent button. Layout
    ''' is suspended so these many property changes are applied in one pass.
    ''' </summary>
    Public Sub Construct()
        Me.SuspendLayout()
        Dim iTopMarg, iCustomerTopMarg, iProjectTopMarg, iReportTopMarg As Integer
        Dim pbHeader As New PictureBox
        Dim lbCustomersMarg, lbProjectsMarg As New Label
        Dim iWidth As Integer = Skin.GetInt("LeftPanel", "Width", "", "")
        iTopMarg = Skin.GetInt("LeftPanel", "Header", "Offset", "")
        iCustomerTopMarg = Skin.GetInt("LeftPanel", "CustomersIcon", "Offset", "")
        iProjectTopMarg = Skin.GetInt("LeftPanel", "ProjectsIcon", "Offset", "")
        iReportTopMarg = Skin.GetInt("LeftPanel", "ReportsIcon", "Offset", "")
        pbHeader.Image = Skin.GetImage("LeftPanel", "Header", "Image", "")
        pbHeader.Width = iWidth
        ' Without a header image the header keeps its default height.
        If Not pbHeader.Image Is Nothing Then : pbHeader.Height = pbHeader.Image.Height : End If
        pbHeader.Top = iTopMarg
        pbHeader.SizeMode = PictureBoxSizeMode.CenterImage

        ibCustomers = New ImageButton( _
            Skin.GetImage("LeftPanel", "CustomersIcon", "Static", ""), _
            Skin.GetImage("LeftPanel", "CustomersIcon", "Hover", ""), _
            Skin.GetImage("LeftPanel", "CustomersIcon", "Active", ""), _
            IIf(Skin.GetBool("LeftPanel", "CustomersIcon", "Toggle", ""), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
            AddressOf Customers_Click)
        ibCustomers.Top = pbHeader.Bottom + iCustomerTopMarg
        ibCustomers.Width = iWidth
        ' Unlike the submenu buttons, the three main buttons take their height from Image with no
        ' Nothing check, so their skin images must exist.
        ibCustomers.Height = ibCustomers.Image.Height
        ibCustomers.SizeMode = PictureBoxSizeMode.CenterImage
        ' Empty labels serve as spacers whose height is the next icon's skin offset, and each
        ' following button is placed at the spacer's Bottom.
        lbCustomersMarg.Width = iWidth
        lbCustomersMarg.Height = iProjectTopMarg
        lbCustomersMarg.Top = ibCustomers.Bottom

        ibProjects = New ImageButton( _
            Skin.GetImage("LeftPanel", "ProjectsIcon", "Static", ""), _
            Skin.GetImage("LeftPanel", "ProjectsIcon", "Hover", ""), _
            Skin.GetImage("LeftPanel", "ProjectsIcon", "Active", ""), _
            IIf(Skin.GetBool("LeftPanel", "ProjectsIcon", "Toggle", ""), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
            AddressOf Projects_Click)
        ibProjects.Top = lbCustomersMarg.Bottom
        ibProjects.Width = iWidth
        ibProjects.Height = ibProjects.Image.Height
        ibProjects.SizeMode = PictureBoxSizeMode.CenterImage
        lbProjectsMarg.Width = iWidth
        lbProjectsMarg.Height = iReportTopMarg
        lbProjectsMarg.Top = ibProjects.Bottom

        ibReports = New ImageButton( _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Static", ""), _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Hover", ""), _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Active", ""), _
            IIf(Skin.GetBool("LeftPanel", "ReportsIcon", "Toggle", ""), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
            AddressOf Reports_Click)
        ibReports.Top = lbProjectsMarg.Bottom
        ibReports.Width = iWidth
        ibReports.Height = ibReports.Image.Height
        ibReports.SizeMode = PictureBoxSizeMode.CenterImage
        ' Recorded so that ibReports can slide back here after being pushed down by the projects
        ' submenu.
        ReportsTop = ibReports.Top

        pnCSub = New Panel()
        ibSView = New ImageButton( _
            Skin.GetImage("LeftPanel", "ProjectsIcon", "StandardView", "Static"), _
            Skin.GetImage("LeftPanel", "ProjectsIcon", "StandardView", "Hover"), _
            Skin.GetImage("LeftPanel", "ProjectsIcon", "StandardView", "Active"), _
            IIf(Skin.GetBool("LeftPanel", "ProjectsIcon", "StandardView", "Toggle"), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
            AddressOf StandardProject_Click)
        ' Submenu button tops are relative to their panel; the first one's offset is its gap from
        ' the panel's top.
        ibSView.Top = Skin.GetInt("LeftPanel", "ProjectsIcon", "StandardView", "Offset")
        If Not ibSView.Image Is Nothing Then : ibSView.Height = ibSView.Image.Height : End If
        ibSView.Width = iWidth
        ibSView.SizeMode = PictureBoxSizeMode.CenterImage

        ibTView = New ImageButton( _
            Skin.GetImage("LeftPanel", "ProjectsIcon", "TemplateView", "Static"), _
            Skin.GetImage("LeftPanel", "ProjectsIcon", "TemplateView", "Hover"), _
            Skin.GetImage("LeftPanel", "ProjectsIcon", "TemplateView", "Active"), _
            IIf(Skin.GetBool("LeftPanel", "ProjectsIcon", "TemplateView", "Toggle"), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
            AddressOf TemplateProject_Click)
        ibTView.Top = ibSView.Bottom + Skin.GetInt("LeftPanel", "ProjectsIcon", "TemplateView", "Offset")
        If Not ibTView.Image Is Nothing Then : ibTView.Height = ibTView.Image.Height : End If
        ibTView.Width = iWidth
        ibTView.SizeMode = PictureBoxSizeMode.CenterImage
        pnCSub.Controls.AddRange(New Control() {ibSView, ibTView})
        pnCSub.Width = iWidth
        ' Using the last button's Bottom makes the panel height include the first offset and every
        ' gap, ending exactly at the last button.
        pnCSub.Height = ibTView.Bottom
        ' The panel's bottom is aligned with ibProjects' bottom. For example, ibProjects at Top
        ' 100 and Height 40 with a 60-high panel gives Top 80, so the panel spans 80 to 140 and is
        ' covered by the button.
        pnCSub.Top = ibProjects.Top - pnCSub.Height + ibProjects.Height
        pnCSub.Visible = False
        CSubTop = pnCSub.Top

        pnRSub = New Panel()
        ibBoilerplate = New ImageButton( _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Boilerplate", "Static"), _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Boilerplate", "Hover"), _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Boilerplate", "Active"), _
            IIf(Skin.GetBool("LeftPanel", "ReportsIcon", "Boilerplate", "Toggle"), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
            AddressOf Reports_Click)
        ibBoilerplate.Top = Skin.GetInt("LeftPanel", "ReportsIcon", "Boilerplate", "Offset")
        If Not ibBoilerplate.Image Is Nothing Then : ibBoilerplate.Height = ibBoilerplate.Image.Height : End If
        ibBoilerplate.Width = iWidth
        ibBoilerplate.SizeMode = PictureBoxSizeMode.CenterImage

        ibPreliminary = New ImageButton( _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Preliminary", "Static"), _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Preliminary", "Hover"), _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Preliminary", "Active"), _
            IIf(Skin.GetBool("LeftPanel", "ReportsIcon", "Preliminary", "Toggle"), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
            AddressOf Preliminary_Click)
        ibPreliminary.Top = ibBoilerplate.Bottom + Skin.GetInt("LeftPanel", "ReportsIcon", "Preliminary", "Offset")
        If Not ibPreliminary.Image Is Nothing Then : ibPreliminary.Height = ibPreliminary.Image.Height : End If
        ibPreliminary.Width = iWidth
        ibPreliminary.SizeMode = PictureBoxSizeMode.CenterImage

        ibFormal = New ImageButton( _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Formal", "Static"), _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Formal", "Hover"), _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Formal", "Active"), _
            IIf(Skin.GetBool("LeftPanel", "ReportsIcon", "Formal", "Toggle"), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
            AddressOf Formal_Click)
        ibFormal.Top = ibPreliminary.Bottom + Skin.GetInt("LeftPanel", "ReportsIcon", "Formal", "Offset")
        If Not ibFormal.Image Is Nothing Then : ibFormal.Height = ibFormal.Image.Height : End If
        ibFormal.Width = iWidth
        ibFormal.SizeMode = PictureBoxSizeMode.CenterImage

        ibSubcontractor = New ImageButton( _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Subcont", "Static"), _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Subcont", "Hover"), _
            Skin.GetImage("LeftPanel", "ReportsIcon", "Subcont", "Active"), _
            IIf(Skin.GetBool("LeftPanel", "ReportsIcon", "Subcont", "Toggle"), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
            AddressOf Subcontractor_Click)
        ibSubcontractor.Top = ibFormal.Bottom + Skin.GetInt("LeftPanel", "ReportsIcon", "Subcont", "Offset")
        If Not ibSubcontractor.Image Is Nothing Then : ibSubcontractor.Height = ibSubcontractor.Image.Height : End If
        ibSubcontractor.Width = iWidth
        ibSubcontractor.SizeMode = PictureBoxSizeMode.CenterImage

        ibPayment = New ImageButton( _
            Skin.GetImage("LeftPanel", "ReportsIcon", "CostStatus", "Static"), _
            Skin.GetImage("LeftPanel", "ReportsIcon", "CostStatus", "Hover"), _
            Skin.GetImage("LeftPanel", "ReportsIcon", "CostStatus", "Active"), _
            IIf(Skin.GetBool("LeftPanel", "ReportsIcon", "CostStatus", "Toggle"), ImageButton.Styles.Push, ImageButton.Styles.Flash), _
            AddressOf Payment_Click)
        ibPayment.Top = ibSubcontractor.Bottom + Skin.GetInt("LeftPanel", "ReportsIcon", "CostStatus", "Offset")
        If Not ibPayment.Image Is Nothing Then : ibPayment.Height = ibPayment.Image.Height : End If
        ibPayment.Width = iWidth
        ibPayment.SizeMode = PictureBoxSizeMode.CenterImage

        pnRSub.Controls.AddRange(New Control() {ibBoilerplate, ibPreliminary, ibFormal, ibSubcontractor, ibPayment})
        pnRSub.Width = iWidth
        pnRSub.Height = ibPayment.Bottom
        ' Same bottom-aligned, hidden placement as pnCSub, this time under ibReports.
        pnRSub.Top = ibReports.Top - pnRSub.Height + ibReports.Height
        pnRSub.Visible = False
        RSubTop = pnRSub.Top

        Me.Width = iWidth
        ' Controls earlier in a Windows Forms Controls collection are drawn on top, so each button
        ' covers the submenu listed after it while that submenu rests behind it.
        Me.Controls.AddRange(New Control() {pbHeader, ibCustomers, lbCustomersMarg, ibProjects, pnCSub, lbProjectsMarg, ibReports, pnRSub})
        ' The header goes to the bottom of the z-order so that no button or submenu is drawn under
        ' it.
        pbHeader.SendToBack()
        Me.ResumeLayout()
    End Sub
    Private Sub Resized(ByVal o As Object, ByVal ev As EventArgs) Handles MyBase.Resize
        ' Every resize at runtime is undone by resetting the width from the skin, so the panel
        ' keeps a fixed width whatever its container does. The height is left as it is.
        If Globals.IsDesignMode = False Then : Me.Width = Skin.GetInt("LeftPanel", "Width", "", "") : End If
    End Sub

    Private Sub Customers_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Each handler marks the button through Activate before asking Navigator to show the page,
        ' so the panel state is settled first.
        Me.Activate(GetType(CustomersForm))
        Navigator.ShowPage(GetType(CustomersForm), False)
    End Sub
    Private Sub Projects_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Activate(GetType(ProjectStandardForm))
        Navigator.ShowPage(GetType(ProjectStandardForm), False)
    End Sub
    Private Sub StandardProject_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Activate(GetType(ProjectStandardForm))
        Navigator.ShowPage(GetType(ProjectStandardForm), False)
    End Sub
    Private Sub TemplateProject_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Activate(GetType(ProjectTemplateForm))
        ' Only the template view passes True as ShowPage's second argument.
        Navigator.ShowPage(GetType(ProjectTemplateForm), True)
    End Sub
    Private Sub Reports_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Activate(GetType(BoilerplateForm))
        Navigator.ShowPage(GetType(BoilerplateForm), False)
    End Sub
    Private Sub Preliminary_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Activate(GetType(PreliminaryForm))
        Navigator.ShowPage(GetType(PreliminaryForm), False)
    End Sub
    Private Sub Formal_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Activate(GetType(FormalForm))
        Navigator.ShowPage(GetType(FormalForm), False)
    End Sub
    Private Sub Subcontractor_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Activate(GetType(SubcontractorForm))
        Navigator.ShowPage(GetType(SubcontractorForm), False)
    End Sub
    Private Sub Payment_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Activate(GetType(CostStatusForm))
        Navigator.ShowPage(GetType(CostStatusForm), False)
    End Sub
End Class
