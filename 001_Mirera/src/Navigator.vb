Imports System.Windows.Forms

Public Class Navigator
#Region "   Vars"
  ''' <summary>
  ''' Set by Init. It chooses between the MDI form path and the SDI docked-control path throughout.
  ''' </summary>
  Private Shared IsMdi As Boolean
  ''' <summary>
  ''' Init sets this True, so HidePage hides pages for reuse unless forceClose is passed.
  ''' </summary>
  Private Shared UseHideOnClose As Boolean
  ''' <summary>
  ''' Its height becomes IniDY, the baseline that PerformScaling divides by.
  ''' </summary>
  Private Shared SampleFont As New Drawing.Font("Arial", 9.75, GraphicsUnit.Point)
  Private Shared SampleText As String = "Quick Fox Jumped Over a Lazy Dog.!@#$%^&*()_+~`1234567890-=\/<>,?'"
  ''' <summary>
  ''' Windows Forms timer whose Tick runs OnTick on the UI thread. HideAllPages starts it.
  ''' </summary>
  Private Shared WithEvents Time As New Timer
  Private Shared IniDX As Single
  Private Shared IniDY As Single

#End Region


  ''' <summary>
  ''' Change notices for SyncAll. Only PartChanged and CategoryChanged reload caches there.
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

#Region "   ActivePage"
  ''' <summary>
  ''' In SDI mode this asks GetSdiPage with no type.
  ''' </summary>
  Public Shared ReadOnly Property ActivePage() As Mirera.PageControl
    Get
      If IsMdi Then


      Else
        Return GetSdiPage(Nothing)
      End If

    End Get
  End Property
#End Region

#Region "   Init"
  ''' <summary>
  ''' Must run before any page is shown. It fixes the mode and sets IniDY; while IniDY is 0, the
  ''' PerformScaling ratio would be infinite.
  ''' </summary>
  Public Overloads Shared Sub Init(ByVal mdi As Boolean)
    IsMdi = mdi
    IniDY = SampleFont.Height
    UseHideOnClose = True
  End Sub
#End Region

#Region "   HidePage"
  ''' <summary>
  ''' The active page gets OnHide first. Then the page of the given type is hidden for reuse, or
  ''' disposed when forceClose is set or hide-on-close is off. Finally ActivatePageIcon runs with no
  ''' type.
  ''' </summary>
  Public Overloads Shared Sub HidePage(ByVal page As Type, Optional ByVal forceClose As Boolean = False)
    Dim pagec As PageControl = Navigator.ActivePage


    'call and ready to be hidden
    If Not pagec Is Nothing Then pagec.OnHide()

    'Close page
    If IsMdi Then

    Else
      Dim page2 As PageControl = GetSdiPage(page)

      If Not page2 Is Nothing Then
        If UseHideOnClose And Not forceClose Then
          page2.Hide()  'control
        Else
          page2.Dispose() 'control
        End If
      End If
    End If

    ActivatePageIcon(Nothing)
  End Sub
#End Region

#Region "   OnTick"
  Private Shared Sub OnTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Time.Tick
  End Sub

#End Region

  ''' <summary>
  ''' Shows the switchboard, then starts the timer at 1 ms so OnTick runs once the message loop next
  ''' handles timer messages.
  ''' </summary>
  Public Overloads Shared Sub HideAllPages()
    ShowPage(GetType(SwitchboardForm))

    Time.Interval = 1
    Time.Start()
  End Sub

#Region "   ActivatePageIcon"
  ''' <summary>
  ''' PersistAs, when set, takes the place of the page's own type. When no page is found, the
  ''' switchboard is shown instead, which calls back into this method with the switchboard type.
  ''' </summary>
  Public Shared Sub ActivatePageIcon(ByVal pageForm As Type)
    Dim pgType As Type

    If IsMdi Then

    Else
      Dim page As PageControl = GetSdiPage(pageForm)

      If page Is Nothing Then
        ShowPage(GetType(SwitchboardForm))
      Else
        If Not page.PersistAs Is Nothing Then
          pgType = page.PersistAs
        ElseIf Not page Is Nothing Then
          pgType = page.GetType
        Else
          ShowPage(GetType(SwitchboardForm))
        End If

        If Not pgType Is Nothing Then

        End If
      End If
    End If


  End Sub
#End Region

#Region "   ShowPage"
  Public Overloads Shared Sub ShowPage(ByVal pageForm As Type, Optional ByVal reopen As Boolean = False)
    If pageForm Is GetType(PreliminaryForm) Or pageForm Is GetType(FormalForm) Or _
     pageForm Is GetType(SubcontractorForm) Or pageForm Is GetType(CostStatusForm) Then
    End If

    ' The page is shown before the icon is updated, so ActivatePageIcon can find a newly built
    ' page.
    ShowPageDirectly(pageForm, reopen)
    ActivatePageIcon(pageForm)

  End Sub
#End Region

#Region "   ShowPageDirectly"
  Private Shared Sub ShowPageDirectly(ByRef pageForm As Type, Optional ByVal reopen As Boolean = False)

    If IsMdi Then
      ShowMdiPage(pageForm, reopen)
    Else
      ShowSdiPage(pageForm, reopen)
    End If
  End Sub
#End Region

#Region "   ShowMdiPage"
  Private Shared Sub ShowMdiPage(ByRef pageForm As Type, Optional ByVal reopen As Boolean = False)
    ' Forms are looked up by their type name string, the same string written to Id when the form
    ' is first shown.
    Dim bform As BForm = GetMdiPage(pageForm.ToString())

    If reopen And Not bform Is Nothing Then
      bform.Close()
      bform = Nothing
    End If

    If bform Is Nothing Then
      Dim ctor As Reflection.ConstructorInfo
      ' The type needs a public parameterless constructor and must derive from BForm. Otherwise
      ' ctor is Nothing or the cast throws.
      ctor = pageForm.GetConstructor(Type.EmptyTypes)

      bform = CType(ctor.Invoke(Nothing), BForm)

      Navigator.PerformScaling(bform)
    End If

    ' A visible form is only brought forward. Either way it ends up maximized.
    If bform.Visible Then
      bform.BringToFront()
    Else
      bform.Id = pageForm.ToString()
      bform.Show()
    End If

    bform.WindowState = FormWindowState.Maximized
  End Sub
#End Region

#Region "   ShowSdiPage"
  Private Shared Sub ShowSdiPage(ByRef pageForm As Type, Optional ByVal reopen As Boolean = False)
    ' The outgoing page gets OnHide before the requested page is looked up or built.
    Dim page As PageControl = Navigator.ActivePage
    If Not page Is Nothing Then
      page.OnHide()
    End If

    Dim toshow As PageControl = GetSdiPage(pageForm)


    ' reopen disposes the existing control, forcing a fresh instance below.
    If reopen And Not toshow Is Nothing Then
      toshow.Dispose()

      toshow = Nothing

    End If

    If toshow Is Nothing Or reopen Then
      If pageForm Is GetType(ProjectStandardForm) Or pageForm Is GetType(CustomersForm) _
       Or pageForm Is GetType(PartsForm) Or pageForm Is GetType(TemplatesForm) Then
      End If

      Dim ctor As Reflection.ConstructorInfo
      ctor = pageForm.GetConstructor(Type.EmptyTypes)

      toshow = CType(ctor.Invoke(Nothing), PageControl)

      Navigator.PerformScaling(toshow)
      ' Stores the Type itself, whereas the MDI path stores the type name.
      toshow.Id = pageForm

      toshow.Dock = DockStyle.Fill
      MainForm.ContentArea.Controls.Add(toshow)
    End If

    ' The page is brought to the front and shown before OnShow, so it is visible when its OnShow
    ' code runs.
    toshow.BringToFront()
    toshow.Show()
    toshow.OnShow()

  End Sub
#End Region

#Region "   PerformScaling"
  Private Shared Sub PerformScaling(ByVal ctrl As Control)
    ' Ratio of the control's font height to the sample font height. An 18 px font against a 15 px
    ' baseline gives 1.2.
    Dim scale As Single = ctrl.Font.Height / IniDY

  End Sub
#End Region

#Region "   Pages"
  Public Shared Function GetPage(ByVal pageForm As Type) As PageControl

    If IsMdi Then

    Else
      Return GetSdiPage(pageForm)
    End If
  End Function

#Region "   GetMdiPage"
  Private Shared Function GetMdiPage(ByVal pageId As String) As BForm
    Dim bf As BForm = Nothing

    Return bf


  End Function
#End Region

#Region "   GetSdiPage"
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
#End Region

#End Region

#Region "   SyncAll"
  ''' <summary>
  ''' CategoryChanged reloads categories and then parts, and PartChanged reloads parts only. Other
  ''' messages do no cache work here.
  ''' </summary>
  Public Overloads Shared Sub SyncAll(ByVal action As SyncMessage)
    If action = SyncMessage.PartChanged Then
      Database.Parts.Requery()
    ElseIf action = SyncMessage.CategoryChanged Then
      Database.PartCategories.Requery()
      Database.Parts.Requery()
    End If

    If IsMdi Then
    End If

  End Sub

#End Region

End Class
