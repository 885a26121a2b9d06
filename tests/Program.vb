Imports System.IO
Imports System.Windows.Forms
Imports Mirera
Imports Xunit

''' <summary>
''' Lays out Mirera's program folder as its users get it, and opens it in this process.
''' </summary>
Public Module Program

    ' A new program folder as the installer stand-in lays it out: Config.dat, the skin and the
    ' database.
    Public Function LayOut() As String
        Dim dir As String = NewFolder()
        Dim output As String = Nothing
        Assert.Equal(0, RunMono("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Installer.exe") & """ """ & dir & """", Nothing, output))
        Return dir
    End Function

    ' Opens the folder as MainForm.InitSystem does: InitGlobals, skin, database and its tune-up.
    ' InitGlobals reads the settings beside the test host, a copy of the folder's for that moment;
    ' the folder's own are then read, with their paths given in full, as the program writes them
    ' (MONO_IOMAP=all reads them), since this process's StartupPath is the test host's.
    Public Sub Open(ByVal dir As String)
        Dim copy As String = Path.Combine(Application.StartupPath, "Config.dat")
        File.Copy(Path.Combine(dir, "Config.dat"), copy, True)
        Globals.InitGlobals()
        File.Delete(copy)
        Globals.Config = New ConfigManager(Path.Combine(dir, "Config.dat"))
        Globals.Config("MainDatabaseFile") = dir & "\Database\Mirera.mdb"
        Globals.Config("SkinFolder") = dir & "\Skins\"
        Globals.Config("DBBackupFolder") = dir & "\Database\"
        Globals.Config("DefaultImageFolder") = dir
        Skin.InitFromResources(Globals.Config("SkinFolder") & Globals.Config("CurrentSkin"))
        If Globals.DBHandle.CheckConnection() Then DBAction.TuneUpDbFormat()
    End Sub

    ' The folder that OpenNew laid out last.
    Public Folder As String

    Private Hooked As Boolean

    ' A program folder laid out and opened, with the windows of earlier tests gone. An error in an
    ' event fails the test where it happens: Mono would otherwise print it and close every window,
    ' and a second error while it does so ends the whole test run.
    Public Function OpenNew() As String
        If Not Hooked Then
            AddHandler Application.ThreadException, Sub(sender, e) Throw New InvalidOperationException("Error in an event: " & e.Exception.Message, e.Exception)
            Hooked = True
        End If
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        MainForm.AppContext = Nothing
        Dim dir As String = LayOut()
        Open(dir)
        Folder = dir
        Return dir
    End Function

    ' A category, the labour rate A (25) and four parts: a company part, a subcontracted one, a
    ' Dollar part and an Hour part. Returns the company part's id.
    Public Function AddParts() As Long
        Dim db As DBManager = Globals.DBHandle
        Dim category As Long = db.ExecuteWithIdentity("INSERT INTO part_categories (rank, title) VALUES (1, 'Framing')")
        Dim company As Long = db.ExecuteWithIdentity("INSERT INTO parts (category_id, rank, title, type_id, is_subcontr_amount, unit_cost, labor_rate_letter, hourly_multiplier, material_multiplier) VALUES (" & category & ", 1, 'Stud', 1, 0, 10, 'A', 2, 1.5)")
        db.Execute("INSERT INTO parts (category_id, rank, title, type_id, is_subcontr_amount, unit_cost, material_multiplier) VALUES (" & category & ", 2, 'Roofing', 1, -1, 200, 1.1)")
        db.Execute("INSERT INTO parts (category_id, rank, title, type_id, is_subcontr_amount, unit_cost) VALUES (" & category & ", 3, 'Permit', 5, 0, 0)")
        db.Execute("INSERT INTO parts (category_id, rank, title, type_id, is_subcontr_amount, labor_rate_letter) VALUES (" & category & ", 4, 'Cleanup', 6, 0, 'A')")
        Return company
    End Function

    Public Function Scalar(ByVal sql As String) As String
        Return Globals.DBHandle.QueryString(sql)
    End Function

End Module

''' <summary>
''' Drives the main window and its pages as a user does, in this process.
''' </summary>
Public Module Window

    ' Keeps this thread's message queue ticking: Mono's Application.DoEvents can otherwise wait for
    ' an event that never comes.
    Private Ticker As Timer

    ' Opens a new program folder and shows the main window on it, as HeadPiece does after the
    ' start; there is no automatic backup.
    Public Function ShowMain() As MainForm
        Dim dir As String = OpenNew()
        Globals.Config("DBBackupFolder") = IO.Path.Combine(dir, "none")
        CurrentState.CustomerId = 0
        CurrentState.ProjectId = 0
        If Ticker IsNot Nothing Then Ticker.Dispose()
        Ticker = New Timer With {.Interval = 50}
        Ticker.Start()
        MainForm.AppContext = New ApplicationContext()
        Dim main As New MainForm()
        main.Show()
        Return main
    End Function

    ' Shows the page as the menus do and returns it.
    Public Function ShowPage(Of T As PageControl)() As T
        Navigator.ShowPage(GetType(T), False)
        Application.DoEvents()
        Return CType(Navigator.GetPage(GetType(T)), T)
    End Function

    Public Function Control(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ' Types into the box as a user does: the box gets the focus, and loses it when done.
    Public Sub Type(ByVal parent As Control, ByVal name As String, ByVal text As String)
        Dim box As Control = parent.Controls.Find(name, True)(0)
        box.Focus()
        Application.DoEvents()
        box.Text = text
        box.FindForm().SelectNextControl(box, True, True, True, True)
        Application.DoEvents()
    End Sub

    ' Picks the part in a page's flat part list, as a user does.
    Public Sub PickPart(ByVal page As Control, ByVal title As String)
        Control(Of RadioButton)(page, "rbFlat").Checked = True
        Dim parts As ListView = Control(Of ListView)(page, "lvParts")
        parts.SelectedItems.Clear()
        For Each item As ListViewItem In parts.Items
            If item.Text = title Then item.Selected = True
        Next
    End Sub

    ' Chooses the entry of that text in the list, as a user does.
    Public Function Pick(ByVal box As ComboBox, ByVal text As String) As ComboBox
        box.SelectedIndex = box.FindStringExact(text)
        Application.DoEvents()
        Return box
    End Function

    Public Sub Click(ByVal parent As Control, ByVal name As String)
        CType(parent.Controls.Find(name, True)(0), Button).PerformClick()
        Application.DoEvents()
    End Sub

    ' Presses and releases the mouse over the grid's cell, as a click on it does.
    Public Sub ClickCell(ByVal grid As DataGrid, ByVal row As Integer, ByVal column As Integer)
        Dim cell As Drawing.Rectangle = grid.GetCellBounds(row, column)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, cell.Left + cell.Width \ 2, cell.Top + cell.Height \ 2, 0)
        For Each handler As String In New String() {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(grid, New Object() {e})
        Next
        Application.DoEvents()
    End Sub

    ' Presses the keys in the control, as the keyboard does (WM_KEYDOWN): the control gets each key
    ' where the key handling of it and its parents leaves it.
    Public Sub PressKey(ByVal target As Control, ByVal ParamArray keys() As Keys)
        For Each key As Keys In keys
            Send(target, Message.Create(target.Handle, &H100, New IntPtr(key), IntPtr.Zero))
        Next
    End Sub

    ' Types the digits in the control as the keyboard does: each key goes down, then gives its
    ' character (WM_CHAR).
    Public Sub TypeKeys(ByVal target As Control, ByVal digits As String)
        For Each digit As Char In digits
            PressKey(target, Keys.D0 + AscW(digit) - AscW("0"c))
            Send(target, Message.Create(target.Handle, &H102, New IntPtr(AscW(digit)), IntPtr.Zero))
        Next
    End Sub

    Private Sub Send(ByVal target As Control, ByVal m As Message)
        If Not target.PreProcessMessage(m) Then
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, New Object() {m})
        End If
        Application.DoEvents()
    End Sub

    ' The pixels that the screen shows over the control.
    Public Function Shown(ByVal target As Control) As String
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
        Dim pixels As New Text.StringBuilder()
        Using picture As New Drawing.Bitmap(target.Width, target.Height)
            Using g As Drawing.Graphics = Drawing.Graphics.FromImage(picture)
                g.CopyFromScreen(target.PointToScreen(Drawing.Point.Empty), Drawing.Point.Empty, picture.Size)
            End Using
            For x As Integer = 0 To picture.Width - 1
                For y As Integer = 0 To picture.Height - 1
                    pixels.Append(picture.GetPixel(x, y).ToArgb()).Append(","c)
                Next
            Next
        End Using
        Return pixels.ToString()
    End Function

End Module
