' Drives the part import and export wizards in this process against a freshly opened program
' folder, then checks the parts table through SQL. Import walks the import wizard's steps with
' every dialog given one fixed result, and returns the texts of the dialogs it saw. The tests seed
' the catalogue with AddParts, write or export a CSV, and compare rows afterwards. The round-trip
' test feeds its own export back into Import, so the column layouts of both wizards must stay in
' step.
Imports System.IO
Imports System.Reflection
Imports Mirera
Imports Xunit

Public Class ImportExportTests

    ''' <summary>
    ''' The 17 catalogue columns; the export test counts the same 17 fields in the header line it
    ''' writes.
    ''' </summary>
    Private Const Header As String = "part_code,supplier_code,category,title,cost_type,unit,company_cost,subcontract_cost,labor_rate_letter,hourly_multiplier,material_multiplier,rough_hours,finish_hours,preliminary,formal,subcontractor,image_path"

    ' Runs the Part Import Wizard on the file as the user does: file, list, options, Import, Finish.
    Private Shared Function Import(ByVal file As String, ByVal answer As DialogResult) As List(Of String)
        Dim wizard As New ImportWizardForm()
        wizard.Show()
        wizard.tbFilePath.Text = file
        ' tbFilePath is filled directly, so the wizard's private SourceFileChanged flag is set by
        ' reflection; renaming that field breaks these tests only at run time.
        GetType(ImportWizardForm).GetField("SourceFileChanged", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(wizard, True)
        ' Every form handed to the callback gets answer as its DialogResult, and the texts are
        ' read back from Seen in the order shown.
        Using dialogs As New Dialogs(Sub(f As Form) f.DialogResult = answer)
            Click(wizard, "btNextStep1")
            Click(wizard, "btNextStep2")
            ' This mode updates known parts and adds new ones, which is the behaviour the first
            ' test checks.
            wizard.rbUpdatePricesAddParts.Checked = True
            Click(wizard, "btImport")
            Click(wizard, "btFinish")
            Return dialogs.Seen
        End Using
    End Function

    <Fact>
    Public Sub ImportAddsNewPartsAndUpdatesKnownOnesBySupplierCode()
        ShowMain()
        AddParts()
        ' With supplier code SUP-STUD, Stud matches the first CSV row, so the import updates it
        ' instead of adding it and asks to replace its title.
        Globals.DBHandle.Execute("UPDATE parts SET supplier_code='SUP-STUD' WHERE title='Stud'")
        Globals.Database.Parts.Requery()
        ' ShowMain points backups at a "none" folder; pointing them at Database lets the last
        ' assert find the *UpdateAutoBackup.mdb the import writes.
        Globals.Config("DBBackupFolder") = Path.Combine(Folder, "Database")
        Dim file As String = Path.Combine(NewFolder(), "parts.csv")
        ' One row matches by supplier code and one has no supplier code, so it gets an AUTO code.
        ' One is cost type S with its amount in subcontract_cost, and one has a category with a
        ' leading space that must match Siding.
        IO.File.WriteAllLines(file, New String() {Header, _
            "ST-2,SUP-STUD,Framing,Stud 2x4,C,unit,12.5,0,A,2,1.5,,,,,,", _
            "DK-1,,Decking,Deck board,C,sq foot,3,0,B,0.25,1,,,Boards.,,,", _
            "PM-9,SUP-PM,Framing,City permit,S,dollar,0,150,,,,,,,,,", _
            "SD-1,, Siding,Siding panel,C,unit,5,0,A,1,1,,,,,,"})

        Dim seen As List(Of String) = Import(file, DialogResult.Yes)

        Assert.Contains(seen, Function(s) s.Contains("replace part 'Stud' with 'Stud 2x4'"))
        Assert.Equal("Stud 2x4|12.5", Scalar("SELECT title || '|' || unit_cost FROM parts WHERE supplier_code='SUP-STUD'"))
        Assert.Equal("2|3|Decking", Scalar("SELECT p.type_id || '|' || p.unit_cost || '|' || c.title FROM parts p INNER JOIN part_categories c ON c.id=p.category_id WHERE p.title='Deck board'"))
        Assert.StartsWith("AUTO", Scalar("SELECT supplier_code FROM parts WHERE title='Deck board'"))
        ' The S row with unit dollar is saved as type 5, with unit cost 150 taken from
        ' subcontract_cost and is_subcontr_amount -1.
        Assert.Equal("5|150|-1", Scalar("SELECT type_id || '|' || unit_cost || '|' || is_subcontr_amount FROM parts WHERE title='City permit'"))
        Assert.Equal("Siding", Scalar("SELECT c.title FROM parts p INNER JOIN part_categories c ON c.id=p.category_id WHERE p.title='Siding panel'"))
        Assert.NotEmpty(Directory.GetFiles(Path.Combine(Folder, "Database"), "*UpdateAutoBackup.mdb"))
    End Sub

    <Fact>
    Public Sub AFileWithTooFewColumnsIsRefused()
        ShowMain()
        Dim file As String = Path.Combine(NewFolder(), "short.csv")
        ' Three columns instead of 17; the refusal comes at the second step, as dialogs.Seen(0)
        ' shows.
        IO.File.WriteAllLines(file, New String() {"part_code,supplier_code,title", "A,B,C"})
        Dim wizard As New ImportWizardForm()
        wizard.Show()
        wizard.tbFilePath.Text = file
        GetType(ImportWizardForm).GetField("SourceFileChanged", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(wizard, True)
        Using dialogs As New Dialogs()
            Click(wizard, "btNextStep1")
            Click(wizard, "btNextStep2")
            Assert.Contains("file format is incorrect", dialogs.Seen(0))
        End Using
        ' After the refusal the wizard is still on its second step.
        Assert.True(wizard.pnStep2.Visible)
    End Sub

    <Fact>
    Public Sub ExportWritesTheCatalogueThatImportReadsBack()
        ShowMain()
        AddParts()
        ' Distinct codes S-<id> let the re-import match each exported row back to its own part.
        Globals.DBHandle.Execute("UPDATE parts SET supplier_code='S-' || id")
        Dim file As String = Path.Combine(NewFolder(), "parts.csv")
        Dim wizard As New ExportWizardForm()
        wizard.Show()
        wizard.tbFile.Text = file
        Using dialogs As New Dialogs()
            Click(wizard, "bnExport")
            Assert.Equal("Parts export completed successfully.", dialogs.Seen(0))
        End Using

        Dim lines() As String = IO.File.ReadAllLines(file)
        ' A header line plus one line for each of the four AddParts parts; titles are written in
        ' quotes.
        Assert.Equal(5, lines.Length)
        Assert.Equal(17, lines(0).Split(","c).Length)
        Assert.Contains("""Stud""", lines(1))

        ' Stud's cost is changed after the export. The re-import then restores 10 from the file,
        ' and the count stays 4, so no rows are added.
        Globals.DBHandle.Execute("UPDATE parts SET unit_cost=99 WHERE title='Stud'")
        Globals.Database.Parts.Requery()
        Import(file, DialogResult.Ignore)
        Assert.Equal("4", Scalar("SELECT COUNT(*) FROM parts"))
        Assert.Equal("10", Scalar("SELECT unit_cost FROM parts WHERE title='Stud'"))
    End Sub

    <Fact>
    Public Sub APathWithABracketIsRefused()
        ShowMain()
        Dim wizard As New ExportWizardForm()
        wizard.Show()
        wizard.tbFile.Text = Path.Combine(NewFolder(), "a]b.csv")
        Using dialogs As New Dialogs()
            Click(wizard, "bnExport")
            Assert.Equal("The file path cannot contain the character ']'.", dialogs.Seen(0))
        End Using
    End Sub

End Class
