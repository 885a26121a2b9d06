Option Strict On
Imports DotNetWidgets
Imports Mirera.Controls
Imports Mirera.Printing


''' <summary>
''' Builds the application's MainMenu and routes each item's click to a form, dialog or page. On
''' systems other than Win95, Win98 and WinME, it also turns on owner-drawn menus with skin colours
''' and icons.
''' </summary>
Public Class AppMenu
  Public WithEvents Menu As MainMenu
  ''' <summary>
  ''' Shared across instances so a later menu or a CheckUpdates call finds the same provider and the
  ''' same open wizard or updates window.
  ''' </summary>
  Public Shared MenuProvider As DotNetMenuProvider
  Public Shared ImportWizardFormHandle As ImportWizardForm
  Public Shared ExportWizardFormHandle As ExportWizardForm
  Public Shared CheckForUpdatesFormHandle As InitialUpdatesForm

  ''' <summary>
  ''' Refuses to run while a visible Part Import Wizard holds downloaded files, and brings that
  ''' wizard forward instead. Otherwise the subscription state decides whether the updates window or
  ''' the subscription dialog opens.
  ''' </summary>
  Public Shared Function CheckUpdates() As String
    If Not ImportWizardFormHandle Is Nothing Then
      If ImportWizardFormHandle.Visible And Not ImportWizardFormHandle.FileItems Is Nothing Then
        MsgBox.S("Can't check for price updates while you operate with downloaded files in the Part Import Wizard.", Nothing)
        ImportWizardFormHandle.Activate()
        Exit Function
      End If
    End If

    Select Case Registration.IsSubscribed
      ' A yes or unknown subscription opens the updates window without blocking. It reuses the
      ' existing window unless there is none yet or it has been disposed.
      Case Registration.SubscriptonStatus.sbscrYES, Registration.SubscriptonStatus.sbscrUNKNOWN
        If CheckForUpdatesFormHandle Is Nothing Then
          CheckForUpdatesFormHandle = New InitialUpdatesForm()
        ElseIf CheckForUpdatesFormHandle.IsDisposed Then
          CheckForUpdatesFormHandle = New InitialUpdatesForm()
        End If

        CheckForUpdatesFormHandle.Show()
        CheckForUpdatesFormHandle.Activate()

      ' A missing or cancelled subscription closes and disposes any open SubscriptionForm first,
      ' so only the new modal one is shown.
      Case Registration.SubscriptonStatus.sbscrNO, Registration.SubscriptonStatus.sbscrCANCELLED
        If Not SubscriptionForm.This Is Nothing Then
          If Not SubscriptionForm.This.IsDisposed Then
            SubscriptionForm.This.Close()
            SubscriptionForm.This.Dispose()
          End If
        End If

        Dim frm As New SubscriptionForm()
        frm.ShowDialog()
        Return ""
    End Select
  End Function

  ''' <summary>
  ''' Walks the whole submenu tree so that every nested item gets special drawing, not just the
  ''' first level.
  ''' </summary>
  Private Sub SetDrawSpecialForMenu(ByVal item As MenuItem)
    MenuProvider.SetDrawSpecial(item, True)
    For Each subitem As MenuItem In item.MenuItems
      MenuProvider.SetDrawSpecial(subitem, True)
      If subitem.MenuItems.Count > 0 Then
        SetDrawSpecialForMenu(subitem)
      End If
    Next
  End Sub

  Public Sub New(ByVal mdi As Boolean)
    Menu = New MainMenu()
    ' The version string decides further down whether the owner-drawn menu is set up at all.
    Dim res As String = Registration.GetOSVersion()
    Dim m, m1, m2, m3 As MenuItem

    'Create File menu
    m1 = Menu.MenuItems.Add("&File")
    m1.MenuItems.Add(New MenuItem("&Backup Database", New EventHandler(AddressOf BackupDb_Clicked)))
    m1.MenuItems.Add(New MenuItem("&Restore Backup", New EventHandler(AddressOf RestoreDb_Clicked)))
    m = m1.MenuItems.Add("&Synchronize Databases", New EventHandler(AddressOf SynchronizeDb_Clicked))
    ' Synchronize and Create Replica are built with their handlers but kept hidden.
    m.Visible = False
    m = m1.MenuItems.Add("&Create Replica", New EventHandler(AddressOf ReplicateDb_Clicked))
    m.Visible = False
    m1.MenuItems.Add(New MenuItem("-"))
    ' Ctrl+Q exits through the same handler as the menu item.
    m1.MenuItems.Add(New MenuItem("E&xit", New EventHandler(AddressOf FileExit_Clicked), Shortcut.CtrlQ))

    'Create Utilities menu
    m2 = New MenuItem("&Utilities")
    Menu.MenuItems.Add(m2)
    m2.MenuItems.Add(New MenuItem("Part &Import Wizard", New EventHandler(AddressOf ImportWizard_Clicked)))
    m2.MenuItems.Add(New MenuItem("Part &Export Wizard", New EventHandler(AddressOf ExportWizard_Clicked)))
    m = m2.MenuItems.Add("Subscriptio&n")
    m.MenuItems.Add("Sign &Up", New EventHandler(AddressOf SignUp_Clicked))
    m.MenuItems.Add("&Cancel", New EventHandler(AddressOf Cancel_Clicked))
    m2.MenuItems.Add(New MenuItem("&Settings", New EventHandler(AddressOf Config_Clicked)))
    m2.MenuItems.Add(New MenuItem("E&xport to Quickbooks", New EventHandler(AddressOf ExportToQuickBox_Click)))

    'Create View menu
    m3 = Menu.MenuItems.Add("&View")
    m3.MenuItems.Add("&Customers Manager", New EventHandler(AddressOf CustomerManager_Clicked))

    m = m3.MenuItems.Add("&Project Manager")
    m.MenuItems.Add("Standard View", New EventHandler(AddressOf StandardView_Clicked))
    m.MenuItems.Add("Template View", New EventHandler(AddressOf TemplateView_Clicked))

    m = m3.MenuItems.Add("&Reports Manager")
    m.MenuItems.Add("Boilerplate", New EventHandler(AddressOf Boilerplate_Clicked))
    m.MenuItems.Add("Preliminary", New EventHandler(AddressOf PreliminaryForm_Clicked))
    m.MenuItems.Add("Formal", New EventHandler(AddressOf FormalForm_Clicked))
    m.MenuItems.Add("Sub Contractor", New EventHandler(AddressOf SubcontractorForm_Clicked))
    m.MenuItems.Add("Cost Status", New EventHandler(AddressOf CostForm_Clicked))

    m3.MenuItems.Add("P&arts Tool", New EventHandler(AddressOf PartsForm_Clicked))
    m3.MenuItems.Add("T&emplates Tool", New EventHandler(AddressOf TemplatesForm_Clicked))
    m3.MenuItems.Add("&Options Tool", New EventHandler(AddressOf OptionsForm_Clicked))

    'Create Help menu
    Dim helpMenu As MenuItem = Menu.MenuItems.Add("&Help")
    helpMenu.MenuItems.Add("&Help Topics", New EventHandler(AddressOf HelpTopics_Clicked))
    helpMenu.MenuItems.Add("&Technical Support", New EventHandler(AddressOf Technical_Clicked))
    helpMenu.MenuItems.Add("&Online Resources", New EventHandler(AddressOf OnlineResources_Clicked))
    helpMenu.MenuItems.Add("-")
    helpMenu.MenuItems.Add("&About " & Globals.AppName, New EventHandler(AddressOf About_Clicked))

    'Implementing 3D menu
    If Not res = "Win95" And Not res = "Win98" And Not res = "WinME" Then
      MenuProvider = New DotNetMenuProvider()
      ' OwnerDraw is set only on top-level items; their submenus get special drawing through
      ' SetDrawSpecialForMenu.
      MenuProvider.OwnerForm = MainForm.This
      MenuProvider.Colours.SetHighlightColourBase(Skin.GetColor("ApplicationMenu", "HighlightColor", "", ""))
      MenuProvider.Colours.SetBackgroundColour(Skin.GetColor("ApplicationMenu", "BackgroundColor", "", ""))

      For Each item As MenuItem In Menu.MenuItems
        item.OwnerDraw = True
        SetDrawSpecialForMenu(item)
      Next

      MenuProvider.ImageList.ColorDepth = ColorDepth.Depth16Bit
      MenuProvider.ImageList.ImageSize = New System.Drawing.Size(16, 16)
      ' Icons are 16 by 16 at 16-bit colour, and pixels of pure green (0, 255, 0) are drawn
      ' transparent.
      MenuProvider.ImageList.TransparentColor = Color.FromArgb(0, 255, 0)

      ' Icon lookup starts at level 1 with the top-level menu items.
      SetIcons(Menu, 1)
    End If
  End Sub

  ''' <summary>
  ''' Looks up each item's icon in the skin by a key path built from its menu position. For Backup
  ''' Database under File, level 1 looks up ("Application Menu", "File") and level 2 looks up
  ''' ("Application Menu", "File Menu", "Backup Database"). The key parts are passed by value, so a
  ''' sibling never sees another branch's parts.
  ''' </summary>
  Private Sub SetIcons(ByVal m As Menu, ByVal level As Integer, Optional ByVal s1 As String = "Application Menu", Optional ByVal s2 As String = "", Optional ByVal s3 As String = "", Optional ByVal s4 As String = "")
    For Each item As MenuItem In m.MenuItems

      Select Case level
        ' The key part for this level is overwritten for every item, which drops the " Menu"
        ' suffix left by the previous sibling.
        Case 1 : s2 = item.Text.Replace("&", "")
        Case 2 : s3 = item.Text.Replace("&", "")
        Case 3 : s4 = item.Text.Replace("&", "")
      End Select
      If Not Skin.GetImage(s1, s2, s3, s4) Is Nothing Then
        Dim img As Image = Skin.GetImage(s1, s2, s3, s4)
        MenuProvider.ImageList.Images.Add(img)
        ' Each item points at the image just added, which is always the last slot. Items with no
        ' skin image get no index.
        MenuProvider.SetImageIndex(item, MenuProvider.ImageList.Images.Count - 1)
      End If
      ' Before recursing, the level's key part gains " Menu", so children are looked up under, for
      ' example, "Subscription Menu". Past level 3 no key part changes.
      Select Case level
        Case 1 : s2 = item.Text.Replace("&", "") & " Menu"
        Case 2 : s3 = item.Text.Replace("&", "") & " Menu"
        Case 3 : s4 = item.Text.Replace("&", "") & " Menu"
      End Select

      SetIcons(item, level + 1, s1, s2, s3, s4)
    Next
  End Sub

  'FileExit_Clicked - Call exit from app
  Private Sub FileExit_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Exits by closing the main window, so that window's own closing logic still runs.
    MainForm.This.Close()
  End Sub

  Private Sub BackupDb_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Mirera.BackupRestoreForm.BackupDb()
  End Sub
  Private Sub RestoreDb_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Mirera.BackupRestoreForm.RestoreDb()
  End Sub

  Private Sub Config_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Dim frm As New ConfigForm
    frm.ShowDialog()
  End Sub
  Private Sub ImportWizard_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Keeps one Import Wizard window. It is reused and brought forward, and rebuilt only when it
    ' is missing or disposed.
    If ImportWizardFormHandle Is Nothing Then
      ImportWizardFormHandle = New ImportWizardForm()
    ElseIf ImportWizardFormHandle.IsDisposed Then
      ImportWizardFormHandle = New ImportWizardForm()
    End If

    ImportWizardFormHandle.Show()
    ImportWizardFormHandle.Activate()
  End Sub
  Private Sub ExportWizard_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    If ExportWizardFormHandle Is Nothing Then
      ExportWizardFormHandle = New ExportWizardForm()
    ElseIf ExportWizardFormHandle.IsDisposed Then
      ExportWizardFormHandle = New ExportWizardForm()
    End If

    ExportWizardFormHandle.Show()
    ExportWizardFormHandle.Activate()
  End Sub
  Private Sub CheckForUpdates_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    ' The string CheckUpdates returns is not used here.
    CheckUpdates()
  End Sub
  Private Sub WindowCascade_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Acts on whichever form is active at the moment of the click and lays out its MDI children.
    Form.ActiveForm.LayoutMdi(MdiLayout.Cascade)
  End Sub
  Private Sub WindowTileH_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Form.ActiveForm.LayoutMdi(MdiLayout.TileHorizontal)
  End Sub
  Private Sub WindowTileV_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Form.ActiveForm.LayoutMdi(MdiLayout.TileVertical)
  End Sub

  Private Sub CustomerManager_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Each View item opens its page through Navigator by form type, always passing False.
    Navigator.ShowPage(GetType(CustomersForm), False)
  End Sub

  Private Sub StandardView_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Navigator.ShowPage(GetType(ProjectStandardForm), False)
  End Sub

  Private Sub TemplateView_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Navigator.ShowPage(GetType(ProjectTemplateForm), False)
  End Sub

  Private Sub Boilerplate_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Navigator.ShowPage(GetType(BoilerplateForm), False)
  End Sub

  Private Sub PreliminaryForm_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Navigator.ShowPage(GetType(PreliminaryForm), False)
  End Sub

  Private Sub FormalForm_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Navigator.ShowPage(GetType(FormalForm), False)
  End Sub

  Private Sub CostForm_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Navigator.ShowPage(GetType(CostStatusForm), False)
  End Sub

  Private Sub SubcontractorForm_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Navigator.ShowPage(GetType(SubcontractorForm), False)
  End Sub

  Private Sub PartsForm_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Navigator.ShowPage(GetType(PartsForm), False)
  End Sub

  Private Sub TemplatesForm_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Navigator.ShowPage(GetType(TemplatesForm), False)
  End Sub

  Private Sub OptionsForm_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Navigator.ShowPage(GetType(PreferencesForm), False)
  End Sub

  Private Sub HelpTopics_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Checks for the help file first, so a missing file makes this item do nothing.
    If IO.File.Exists(ToAbsolutePath("%Application Folder%Clear Estimates v2.HLP")) Then
      Help.ShowHelp(MainForm.ContentArea, ToAbsolutePath("%Application Folder%Clear Estimates v2.HLP"))
    End If
  End Sub

  Private Sub Technical_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Both web items hand a fixed support address to OpenWebPage.
    OpenWebPage("http://www.vendor-site.example/support.htm")
  End Sub

  Private Sub OnlineResources_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    OpenWebPage("http://www.vendor-site.example/resources.htm")
  End Sub

  Private Sub About_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Closes and disposes any About window still reachable through AboutForm.This, then shows a
    ' new one modally. The accounting export and synchronize items follow the same pattern.
    If Not AboutForm.This Is Nothing Then
      If Not AboutForm.This.IsDisposed Then
        AboutForm.This.Close()
        AboutForm.This.Dispose()
      End If
    End If
    Dim frm As New AboutForm()
    frm.ShowDialog()
    Exit Sub
  End Sub

  Private Sub ExportToQuickBox_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    If Not ExportForm.This Is Nothing Then
      If Not ExportForm.This.IsDisposed Then
        ExportForm.This.Close()
        ExportForm.This.Dispose()
      End If
    End If
    Dim frm As New ExportForm()
    frm.ShowDialog()
    Exit Sub
  End Sub


  Private Sub SynchronizeDb_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    If Not SynchronizeForm.This Is Nothing Then
      If Not SynchronizeForm.This.IsDisposed Then
        SynchronizeForm.This.Close()
        SynchronizeForm.This.Dispose()
      End If
    End If
    ' Synchronize and Create Replica share SynchronizeForm and differ only in the ViewTypes value
    ' passed to it.
    Dim frm As New SynchronizeForm(SynchronizeForm.ViewTypes.Synchronize)
    frm.ShowDialog()
  End Sub

  Private Sub ReplicateDb_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    If Not SynchronizeForm.This Is Nothing Then
      If Not SynchronizeForm.This.IsDisposed Then
        SynchronizeForm.This.Close()
        SynchronizeForm.This.Dispose()
      End If
    End If
    Dim frm As New SynchronizeForm(SynchronizeForm.ViewTypes.Replicate)
    frm.ShowDialog()
  End Sub

  Private Sub SignUp_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    ' Both subscription items pass straight to Registration with no check of the current state.
    Mirera.Registration.SignUp()
  End Sub

  Private Sub Cancel_Clicked(ByVal sender As Object, ByVal e As System.EventArgs)
    Mirera.Registration.Cancel()
  End Sub
End Class

Public Class NavBar
  Public Sub New()

  End Sub
End Class
