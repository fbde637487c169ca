''' <summary>
''' Drives the mail plug-in through its container form and dialogs, each test on a new database
''' seeded with its own rows. Buttons and grid cells are found by control name and clicked. Each
''' dialog a click opens is handed to a callback that answers it, and the texts those dialogs show
''' are collected. The tests then compare what the dialogs listed and said with the rows left in the
''' tables, which Rows gives as columns joined by "," and rows by "|".
''' </summary>
Public Class DialogTests

    ''' <summary>
    ''' Meier's trailing spaces check that picked names are trimmed, as the expected "100,Meier,..."
    ''' row shows. Person 300 has no mail address, so choosing that person as a deputy is refused.
    ''' </summary>
    Private Const PersonData As String =
        "INSERT INTO T_FMS_Person VALUES ('100','Meier  ','meier@example.org'),('200','Schulz','schulz@example.org'),('300','Ohne Mail',NULL);"

    <Fact>
    Public Sub Automatic_sending_saves_the_changed_flags_and_cancel_writes_nothing()
        Dim ds = NewDatabase("INSERT INTO T_PM_EVROOT_MAP VALUES (1,'Brandschutz','Pruefung',0),(2,'Vertrag','Kuendigung',1),(3,'Aufzugsmanagement','wartung',0);")
        Using container As Form = ShowPlugIn()
            Dim autoSend As Button = Find(Of Button)(container, "cmdAutoSend")
            Dim listed As New List(Of String)
            Answering(Sub() autoSend.PerformClick(),
                      Sub(f)
                          Dim map As DataGridView = Find(Of DataGridView)(f, "dgvEvMap")
                          ' Reading the cells shows how the dialog presents the map: rows in
                          ' stored order, the lowercase sub-area kept as stored, and AutoSend 0
                          ' and 1 shown as False and True.
                          listed.AddRange(map.Rows.Cast(Of DataGridViewRow).Select(Function(r) $"{r.Cells("colBer").Value}/{r.Cells("colSubBer").Value}/{r.Cells("colAutoSend").Value}"))
                          ' Clicking row 0's check cell flips ID 1 from 0 to 1, the only
                          ' difference between the seeded flags and 1,1|2,1|3,0.
                          ClickCell(map, 0, "colAutoSend")
                          Press(f, "cmdSave")
                      End Sub)
            Assert.Equal({"Brandschutz/Pruefung/False", "Vertrag/Kuendigung/True", "Aufzugsmanagement/wartung/False"}, listed)
            Assert.Equal("1,1|2,1|3,0", Rows(ds, "SELECT ID, AutoSend FROM T_PM_EVROOT_MAP ORDER BY ID"))

            Answering(Sub() autoSend.PerformClick(),
                      Sub(f)
                          ' This would flip ID 2 from 1 to 0, but Cancel must drop it, so the
                          ' table stays 1,1|2,1|3,0.
                          ClickCell(Find(Of DataGridView)(f, "dgvEvMap"), 1, "colAutoSend")
                          Press(f, "cmdCancel")
                      End Sub)
            Assert.Equal("1,1|2,1|3,0", Rows(ds, "SELECT ID, AutoSend FROM T_PM_EVROOT_MAP ORDER BY ID"))
        End Using
    End Sub

    ''' <summary>
    ''' Returns a selector handler that picks exactly one person by trimmed name; Single fails the
    ''' test if no row or several match. ClearSelection drops the row the grid selects by itself
    ''' when shown, or that person would be handed back too.
    ''' </summary>
    Private Shared Function Pick(ident As String) As Action(Of Form)
        Return Sub(f)
                   Dim persons As DataGridView = Find(Of DataGridView)(f, "dgPersons")
                   persons.ClearSelection()
                   persons.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("IDENT").Value.ToString().TrimEnd() = ident).Selected = True
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub Adds_a_deputy_picked_from_the_persons_and_lists_it()
        Dim ds = NewDatabase(PersonData)
        Using container As Form = ShowPlugIn()
            Dim listed As New List(Of String)
            Dim messages As New List(Of String)
            Answering(Sub() Find(Of Button)(container, "cmdVertretung").PerformClick(),
                      Sub(f)
                          Answering(Sub() Find(Of Button)(f, "cmdPersauswahl").PerformClick(), Pick("Meier"))
                          Answering(Sub() Find(Of Button)(f, "cmdPersauswahlVertretung").PerformClick(), Pick("Ohne Mail"))
                          ' With the mail-less person 300 as deputy, Add must show the mail
                          ' message and add nothing.
                          messages.AddRange(Answering(Sub() Find(Of Button)(f, "cmdVertretungAdd").PerformClick(), OK))
                          Answering(Sub() Find(Of Button)(f, "cmdPersauswahlVertretung").PerformClick(), Pick("Schulz"))
                          Find(Of TextBox)(f, "tbVertretungsgrund").Text = "Urlaub"
                          ' Schulz has a mail address and a reason is given, so this Add runs
                          ' outside Answering and is expected to open no dialog.
                          Find(Of Button)(f, "cmdVertretungAdd").PerformClick()
                          Dim deputies As DataGridView = Find(Of DataGridView)(f, "dgVertretung")
                          listed.AddRange(deputies.Rows.Cast(Of DataGridViewRow).Select(
                              Function(r) String.Join(",", {"colPNR", "colIdent", "colEmail", "colPNRVertretung", "colIdentVertretung", "colEmailVertretung", "colVertretungsgrund"}.
                                                               Select(Function(c) r.Cells(c).Value))))
                          ' tbPNR is expected to be empty here, since only the label's count
                          ' appears in "1 Datensätze gefunden".
                          listed.Add(Find(Of TextBox)(f, "tbPNR").Text & Find(Of Label)(f, "lbAnzahl").Text)
                          Find(Of Button)(f, "cmdClose").PerformClick()
                      End Sub)
            Assert.Equal({"Es müssen Personen ausgewählt werden, die eine Emailadresse eingetragen haben."}, messages)
            Assert.Equal({"100,Meier,meier@example.org,200,Schulz,schulz@example.org,Urlaub", "1 Datensätze gefunden"}, listed)
            ' No dates were entered, so the stored range runs from today to 14 days later. CRUID
            ' is 1, the ID that Host.SignIn gives the user.
            Assert.Equal($"100,200,{Today:yyyy-MM-dd},{Today.AddDays(14):yyyy-MM-dd},0,1",
                         Rows(ds, "SELECT PNRFrom, PNRVertretung, date(DateFrom), date(DateTo), Inaktiv, CRUID FROM T_PM_EMAIL_SUBSTITUTE"))
        End Using
    End Sub

    <Fact>
    Public Sub Checks_the_date_range_and_overlaps_with_the_deputys_own_absences()
        ' Person 200 is away 1 to 10 March (8:00 to 8:00) with deputy 100, and 1 to 10 April in an
        ' inactive row.
        Dim ds = NewDatabase("INSERT INTO T_PM_EMAIL_SUBSTITUTE (AutoUID, PNRFrom, PNRVertretung, DateFrom, DateTo, Inaktiv) VALUES " &
                             "(1,'200','100','2026-03-01 08:00:00','2026-03-10 08:00:00',0),(2,'200','100','2026-04-01 00:00:00','2026-04-10 00:00:00',1);")
        ' The check's result is joined with the texts it showed. "False:" is a refusal without a
        ' message, and refused is a refusal with the date-range message.
        Dim check = Function(pnr As String, from As Date, until As Date, except As String)
                        Dim result As Boolean
                        Dim texts As List(Of String) = Answering(Sub() result = GarlaRen.DBLayer.KontrolleGueltigeEintraege(ds, pnr, from, until, except), OK)
                        Return result & ":" & String.Join("", texts)
                    End Function
        Dim refused As String = "False:Kein gültiger Datensatz(Datumsbereich)"
        ' VB date literals are month-first, so #3/5/2026# is 5 March in any culture. Person 300
        ' has no absences, yet a range ending on or before its start is still refused silently.
        Assert.Equal("False:", check("300", #3/5/2026#, #3/5/2026#, ""))
        Assert.Equal("False:", check("300", #3/6/2026#, #3/5/2026#, ""))
        ' A start at 14:00 on 10 March is refused though the absence ends at 8:00 that day, and a
        ' range ending on 1 March touches its first day, so overlap is judged by whole days.
        Assert.Equal(refused, check("200", #3/10/2026 2:00:00 PM#, #3/15/2026#, ""))
        Assert.Equal(refused, check("200", #2/20/2026#, #3/1/2026#, ""))
        Assert.Equal("True:", check("200", #3/11/2026#, #3/15/2026#, ""))
        ' Passing "1" leaves out the row with AutoUID 1, so 5 to 6 March overlaps nothing.
        Assert.Equal("True:", check("200", #3/5/2026#, #3/6/2026#, "1"))
        Assert.Equal("True:", check("200", #4/5/2026#, #4/6/2026#, ""))
        ' Person 100 is only the deputy in these rows, so only rows where the checked person is
        ' PNRFrom block a range.
        Assert.Equal("True:", check("100", #3/5/2026#, #3/6/2026#, ""))
        ' A deputy's PNR with a trailing ";" is checked as it is stored.
        Dim inserted As Boolean
        ' 5 to 6 March falls within 200's March absence, so the insert returns False with the
        ' date-range message.
        Dim messages As List(Of String) = Answering(Sub() inserted = GarlaRen.DBLayer.InsertEmailVertretung(ds, "100;", "", "200;", "", #3/5/2026#, #3/6/2026#, "", False, False), OK)
        Assert.Equal(refused, inserted & ":" & String.Join("", messages))
        ' In a month-first culture, 5 to 6 March still lies within 1 to 10 March.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Assert.Equal(refused, check("200", #3/5/2026#, #3/6/2026#, ""))
    End Sub

    <Fact>
    Public Sub Edits_saves_deletes_and_asks_before_closing_with_unsaved_changes()
        ' Row 1 spans today, row 2 lies 5 to 9 days ahead and row 3 is in 2020, each with its own
        ' reason text to filter or edit.
        Dim ds = NewDatabase(PersonData & "INSERT INTO T_PM_EMAIL_SUBSTITUTE (AutoUID, PNRFrom, PNRVertretung, DateFrom, DateTo, Inaktiv, GrundVertretung) VALUES " &
                             "(1,'100','200',date('now','-1 days'),date('now','+1 days'),0,'Urlaub'),(2,'200','100',date('now','+5 days'),date('now','+9 days'),0,'Kur')," &
                             "(3,'300','100','2020-01-01','2020-01-02',0,'alt');")
        Using container As Form = ShowPlugIn()
            Dim texts As New List(Of String)
            Answering(Sub() Find(Of Button)(container, "cmdVertretung").PerformClick(),
                      Sub(f)
                          Dim deputies As DataGridView = Find(Of DataGridView)(f, "dgVertretung")
                          ' Only the entry spanning today is listed at first, and Save starts
                          ' disabled with nothing changed.
                          texts.Add(deputies.Rows.Count & "," & Find(Of Button)(f, "cmdSave").Enabled)
                          ClickCell(deputies, 0, "colVertretungsgrund")
                          deputies.BeginEdit(True)
                          deputies.EditingControl.Text = "Krank"
                          ' Moving focus off the grid ends the cell edit, so "Krank" reaches the
                          ' row before Save.
                          Find(Of TextBox)(f, "tbVertretungsgrund").Focus()
                          texts.AddRange(Answering(Sub() Press(f, "cmdSave"), OK))

                          Find(Of CheckBox)(f, "chkShowAlle").Checked = True
                          texts.Add(deputies.Rows.Count.ToString())
                          Find(Of TextBox)(f, "txtFilter").Text = "kur"
                          ' Waits longer than the filter box's default delay of 250 ms, so the
                          ' filter has run. "kur" matches "Kur" regardless of case.
                          Wait(400)
                          texts.Add(deputies.Rows.Count & " " & Find(Of Label)(f, "lbAnzahl").Text)
                          Find(Of TextBox)(f, "txtFilter").Text = ""
                          Wait(400)
                          ' Row 2 is the 2020 entry. It is gone from the table though Save is not
                          ' pressed again, so a confirmed delete writes at once.
                          texts.AddRange(Answering(Sub() ClickCell(deputies, 2, "colDelete"), Yes))
                          deputies.Rows(0).Cells("colVertretungsgrund").Value = "Urlaub"
                          ' Answering No to the save prompt closes without writing the "Urlaub"
                          ' change, so row 1 keeps "Krank".
                          texts.AddRange(Answering(Sub() Find(Of Button)(f, "cmdClose").PerformClick(), No))
                      End Sub)
            Assert.Equal({"1,False", "Das Speichern der Änderungen war efolgreich", "3", "1 1 Datensätze gefunden",
                          "Wollen Sie den Eintrag wirklich löschen?", "Daten wurden noch nicht gespeichert." & vbNewLine & "Wollen Sie die Daten vorher speichern?"}, texts)
            ' ChUID 1 marks only the saved edit. Row 2 was never changed and shows NULL as empty.
            Assert.Equal("1,Krank,1|2,Kur,", Rows(ds, "SELECT AutoUID, GrundVertretung, ChUID FROM T_PM_EMAIL_SUBSTITUTE ORDER BY AutoUID"))
        End Using
    End Sub

End Class
