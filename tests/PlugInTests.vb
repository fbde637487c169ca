Imports System.ComponentModel
Imports GarlaRenHost
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.PlugInLib

''' <summary>
''' Each test builds its own temporary database from MailData, opens the plug-in through the host's
''' container, and checks the mail grid through the TestHost helpers. A modal window that no
''' Answering call expects is cancelled, so a failing test ends instead of waiting.
''' </summary>
Public Class PlugInTests

    ''' <summary>
    ''' Six mails, one for each filter case. Mail 1 is open, 2 is flagged to send but has no
    ''' SendDate, 3 was sent, 4 is ignored, 5 is both flagged to send and ignored, and 6 is open but
    ''' 800 days old. WF1 and WF2 reach their ids through T_BRANDSCHUTZ and T_AUFZUG. Mail 2's
    ''' parameters include a duplicate and a leading space, and mail 1 has only '&amp;nbsp;'.
    ''' </summary>
    Private Const MailData As String =
        "INSERT INTO T_PM_EVROOT VALUES ('WF1','Brandschutz','Pruefung','7'),('WF2','Aufzugsmanagement','wartung','3'),('WF3','Vertrag','Kuendigung','K-55');" &
        "INSERT INTO T_BRANDSCHUTZ VALUES (7,'L-0007'); INSERT INTO T_AUFZUG VALUES (3,'L-0300');" &
        "INSERT INTO T_PM_EMAIL (ID,WFID,EventID,SendMail,IgnoreMail,EMailTO,Subject,CRDATE,SendDate) VALUES " &
        "(1,'WF3',1,0,0,'a@example.org','offen',datetime('now','localtime','-5 days'),NULL)," &
        "(2,'WF1',2,1,0,'b@example.org','zu senden',datetime('now','localtime','-4 days'),NULL)," &
        "(3,'WF2',3,1,0,'c@example.org','gesendet',datetime('now','localtime','-3 days'),datetime('now','localtime','-1 days'))," &
        "(4,'WF3',4,0,1,'d@example.org','ignoriert',datetime('now','localtime','-2 days'),NULL)," &
        "(5,'WF3',5,1,1,'e@example.org','beides',datetime('now','localtime','-1 days'),NULL)," &
        "(6,'WF3',6,0,0,'f@example.org','alt',datetime('now','localtime','-800 days'),NULL);" &
        "INSERT INTO T_PM_EMAIL_PARAM VALUES (2,'name','Gebaeude A'),(2,'name','Gebaeude A'),(2,'beschreibung',' Pruefung'),(1,'name','&nbsp;');"

    <Fact>
    Public Sub Opens_with_the_read_right_and_lists_the_mails_else_shows_no_rights()
        NewDatabase(MailData)
        Using container As Form = ShowPlugIn()
            Dim plugIn As GarlaRen.RKVViewMailPlugin = container.Controls.OfType(Of GarlaRen.RKVViewMailPlugin).Single()
            Assert.Equal("Prozessmanagement", Find(Of Panel)(plugIn, "panTop").Controls.OfType(Of ucHeader).Single().Title)
            ' With only the open filter set, just mail 1 is listed. Mail 6 is also open, but it
            ' falls outside the default date range checked in the filter test.
            Assert.Equal({1L}, Column(Of Long)(Grid(container), "ID"))
            Assert.False(Find(Of Label)(plugIn, "lblMailNotSent").Visible)
            Assert.Equal(Color.LightCoral, Find(Of Button)(plugIn, "cmdCreateWorkflow").BackColor)
            ' Showing sent mails adds mail 2, which is flagged to send but has no SendDate. The
            ' test expects lblMailNotSent only after this happens.
            Find(Of CheckBox)(plugIn, "chkShowSended").Checked = True
            Assert.Equal({1L, 2L, 3L}, Column(Of Long)(Grid(container), "ID"))
            Assert.True(Find(Of Label)(plugIn, "lblMailNotSent").Visible)
        End Using

        ' With the ProcessMail right removed, Answering catches the "Keine Rechte" message that
        ' appears while the container is shown. The plug-in then stays disabled and has no child
        ' controls.
        DRARALIOSecurityProvider.GrantedRights.Remove("ProcessMail")
        Using container As Form = Host.CreateContainer()
            Assert.Equal({"Keine Rechte"}, Answering(Sub() container.Show(), OK))
            Dim plugIn As GarlaRen.RKVViewMailPlugin = container.Controls.OfType(Of GarlaRen.RKVViewMailPlugin).Single()
            Assert.False(plugIn.Enabled)
            Assert.Empty(plugIn.Controls)
        End Using
    End Sub

    <Fact>
    Public Sub Lists_the_joined_columns_reloads_and_paints_the_rows_again_after_a_sort()
        Dim ds = NewDatabase(MailData)
        Using container As Form = ShowPlugIn()
            Find(Of CheckBox)(container, "chkShowSended").Checked = True
            Find(Of CheckBox)(container, "chkShowIgnored").Checked = True
            Dim mails As DataGridView = Grid(container)
            ' Mail 1 (WF3) takes the third T_PM_EVROOT value, K-55 as it stands. Mail 2 (WF1, key
            ' 7) is joined to T_BRANDSCHUTZ, giving L-0007, and mail 3 (WF2, key 3) is joined to
            ' T_AUFZUG, giving L-0300.
            Assert.Equal({"K-55", "L-0007", "L-0300", "K-55", "K-55"}, Column(Of String)(mails, "Rkv-Id / Id"))
            ' For mail 2, the duplicate name parameter appears once in the description, followed
            ' by the description text. Mail 1's '&nbsp;' results in an empty description.
            Assert.Equal({"", "Gebaeude A Pruefung", "", "", ""}, Column(Of String)(mails, "Beschreibung"))
            ' Only mails 2 and 5 show "Nicht gesendet". Both are flagged to send and have no
            ' SendDate, and mail 5 shows it even though it is also ignored.
            Assert.Equal({"", "Nicht gesendet", "", "", "Nicht gesendet"}, Column(Of Object)(mails, "Sendestatus").Select(Function(v) v.ToString()))

            ' The expected EMailTO colours are none for open, red for waiting to send, green for
            ' sent, and gray for ignored. Mail 5 is gray, so ignoring takes precedence over
            ' sending.
            Dim colours As New Dictionary(Of Long, Color) From {{1, Color.Empty}, {2, Color.Red}, {3, Color.Green}, {4, Color.Gray}, {5, Color.Gray}}
            ' Sorting by Subject descending gives "zu senden", "offen", "ignoriert", "gesendet",
            ' "beides", which is IDs 2, 1, 4, 3, 5. The colour check runs after the sort, so it
            ' shows that the row colours are painted again.
            mails.Sort(mails.Columns("Subject"), ListSortDirection.Descending)
            Assert.Equal({2L, 1L, 4L, 3L, 5L}, Column(Of Long)(mails, "ID"))
            For Each row As DataGridViewRow In mails.Rows
                Assert.Equal(colours(CLng(row.Cells("ID").Value)), row.Cells("EMailTO").Style.BackColor)
            Next

            ' Mail 7 is inserted behind the grid's back and has no EventID, and it only appears
            ' after cmdReload.
            ds.ExcecuteNonQuery("INSERT INTO T_PM_EMAIL (ID,WFID,SendMail,IgnoreMail,CRDATE) VALUES (7,'WF3',0,0,datetime('now','localtime','-6 days'))")
            Find(Of Button)(container, "cmdReload").PerformClick()
            ' After the reload, mail 7 comes first because it is the oldest listed (-6 days). The
            ' sent and ignored filters stay set, and the earlier Subject sort is gone.
            Assert.Equal({7L, 1L, 2L, 3L, 4L, 5L}, Column(Of Long)(mails, "ID"))
        End Using
    End Sub

    <Fact>
    Public Sub Filters_by_open_sent_ignored_and_the_date_range_of_the_date_dialog()
        NewDatabase(MailData)
        Using container As Form = ShowPlugIn()
            Dim open, sent, ignored As CheckBox
            open = Find(Of CheckBox)(container, "chkShowOpen")
            sent = Find(Of CheckBox)(container, "chkShowSended")
            ignored = Find(Of CheckBox)(container, "chkShowIgnored")
            ' Each tuple holds the open, sent and ignored boxes and the IDs expected. Mail 5
            ' appears only when both sent and ignored are checked, and with no box checked the
            ' list is empty.
            For Each c In {(True, False, False, {1L}), (True, True, False, {1L, 2L, 3L}), (True, False, True, {1L, 4L}),
                           (True, True, True, {1L, 2L, 3L, 4L, 5L}), (False, True, False, {2L, 3L}), (False, False, True, {4L}),
                           (False, True, True, {2L, 3L, 4L, 5L}), (False, False, False, New Long() {})}
                open.Checked = c.Item1
                sent.Checked = c.Item2
                ignored.Checked = c.Item3
                Assert.Equal(c.Item4, Column(Of Long)(Grid(container), "ID"))
            Next
            open.Checked = True
            sent.Checked = True
            ignored.Checked = True

            ' By default the date dialog runs from the day after the month's last day one year
            ' earlier up to that last day, with the filter enabled.
            Dim lastDay As New Date(Today.Year, Today.Month, Date.DaysInMonth(Today.Year, Today.Month))
            Dim dateFilter As Button = Find(Of Button)(container, "bDateFilter")
            Dim shown As New List(Of Object)
            Answering(Sub() dateFilter.PerformClick(),
                      Sub(f)
                          shown.AddRange({Find(Of DateTimePicker)(f, "datVon").Value, Find(Of DateTimePicker)(f, "datTo").Value, Find(Of CheckBox)(f, "chkEnable").Checked})
                          Find(Of CheckBox)(f, "chkEnable").Checked = False
                          Find(Of Button)(f, "cmdOK").PerformClick()
                      End Sub)
            Assert.Equal(New Object() {lastDay.AddMonths(-12).AddDays(1), lastDay, True}, shown)
            ' Turning off the date filter brings back mail 6, which is listed first because it is
            ' the oldest.
            Assert.Equal({6L, 1L, 2L, 3L, 4L, 5L}, Column(Of Long)(Grid(container), "ID"))

            Answering(Sub() dateFilter.PerformClick(),
                      Sub(f)
                          Find(Of CheckBox)(f, "chkEnable").Checked = True
                          Find(Of Button)(f, "cmdCancel").PerformClick()
                      End Sub)
            ' Cancel discards the ticked chkEnable, so the list still includes mail 6.
            Assert.Equal({6L, 1L, 2L, 3L, 4L, 5L}, Column(Of Long)(Grid(container), "ID"))

            Answering(Sub() dateFilter.PerformClick(),
                      Sub(f)
                          Find(Of DateTimePicker)(f, "datVon").Value = Today.AddDays(-3)
                          Find(Of DateTimePicker)(f, "datTo").Value = Today
                          Find(Of CheckBox)(f, "chkEnable").Checked = True
                          Find(Of Button)(f, "cmdOK").PerformClick()
                      End Sub)
            ' With a range from three days ago to today, mails 3, 4 and 5 are listed. Mails 1 (-5
            ' days) and 2 (-4 days) are dropped.
            Assert.Equal({3L, 4L, 5L}, Column(Of Long)(Grid(container), "ID"))
        End Using
    End Sub

    <Fact>
    Public Sub Selecting_a_mail_shows_its_parameters()
        NewDatabase(MailData)
        Using container As Form = ShowPlugIn()
            Find(Of CheckBox)(container, "chkShowSended").Checked = True
            Dim mails As DataGridView = Grid(container)
            mails.ClearSelection()
            ' The visible rows are mails 1, 2 and 3, so row 1 is mail 2.
            mails.Rows(1).Selected = True
            Dim params As DataGridView = Find(Of DataGridView)(container, "dgParams")
            ' Unlike the joined Beschreibung column, the parameter grid keeps the duplicate name
            ' row and the leading space of the value.
            Assert.Equal({"name=Gebaeude A", "name=Gebaeude A", "beschreibung= Pruefung"},
                         params.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("colName").Value & "=" & r.Cells("colValue").Value))
        End Using
    End Sub

    <Fact>
    Public Sub Edits_the_flags_and_recipients_saves_them_and_discards_changes()
        Dim ds = NewDatabase(MailData)
        Using container As Form = ShowPlugIn()
            Find(Of CheckBox)(container, "chkShowSended").Checked = True
            Find(Of CheckBox)(container, "chkShowIgnored").Checked = True
            Dim mails As DataGridView = Grid(container)
            Dim table As DataTable = CType(mails.DataSource, DataTable)
            ' Only the two flags and the three recipient columns can be edited. All joined and
            ' date columns are read-only.
            Assert.Equal({"SendMail", "IgnoreMail", "EMailTO", "EMailCC", "EMailBCC"},
                         table.Columns.Cast(Of DataColumn).Where(Function(c) Not c.ReadOnly).Select(Function(c) c.ColumnName))
            Dim menu As ContextMenuStrip = mails.ContextMenuStrip
            Assert.Equal({"Alle senden", "Alle ignorieren"}, menu.Items.Cast(Of ToolStripItem).Take(2).Select(Function(i) i.Text))
            Assert.IsType(Of ToolStripSeparator)(menu.Items(2))

            ' "Alle senden" sets SendMail on every listed row, mails 1 to 5. Mail 6, which is
            ' outside the date range, keeps 0,0 in the saved result below.
            menu.Items(0).PerformClick()
            mails.Rows(0).Cells("EMailCC").Value = "cc@example.org"
            Assert.Equal({"Daten wurden erfolgreich gespeichert."}, Answering(Sub() Find(Of Button)(container, "cmdSave").PerformClick(), OK))
            ' Rows() writes Booleans as 1 or 0. An empty EMailCC leaves nothing after the last
            ' comma.
            Assert.Equal("1,1,0,cc@example.org|2,1,0,|3,1,0,|4,1,1,|5,1,1,|6,0,0,", Rows(ds, "SELECT ID, SendMail, IgnoreMail, EMailCC FROM T_PM_EMAIL ORDER BY ID"))

            menu.Items(1).PerformClick()
            mails.Rows(0).Cells("EMailTO").Value = "neu@example.org"
            ' Cancel throws away both the unsaved "Alle ignorieren" and the recipient edit. The
            ' grid shows the last saved values again.
            Find(Of Button)(container, "cmdCancel").PerformClick()
            Assert.Equal({False, False, False, True, True}, Column(Of Boolean)(mails, "IgnoreMail"))
            Assert.Equal("a@example.org", mails.Rows(0).Cells("EMailTO").Value)
        End Using
    End Sub

    <Fact>
    Public Sub Saves_the_column_widths_and_applies_them_on_the_next_fill()
        NewDatabase(MailData)
        Using container As Form = ShowPlugIn()
            Dim mails As DataGridView = Grid(container)
            mails.Columns("Subject").Width = 234
            ' Widths are stored in the ColWidths setting as name=width entries between semicolons.
            ' Reload applies them, so the width set to 80 goes back to 234.
            Find(Of Button)(container, "cmdSaveColWidths").PerformClick()
            mails.Columns("Subject").Width = 80
            Find(Of Button)(container, "cmdReload").PerformClick()
            Assert.Equal(234, mails.Columns("Subject").Width)
            Dim saved As New GarlaRen.My.MySettings
            Assert.Contains(";Subject=234;", saved.ColWidths)
            Assert.Equal("DRARALIO_SQLServer", saved.DataSource)
        End Using
    End Sub

    <Fact>
    Public Sub Starting_the_mail_process_turns_the_button_green()
        NewDatabase(MailData)
        Using container As Form = ShowPlugIn()
            Dim workflow As Button = Find(Of Button)(container, "cmdCreateWorkflow")
            Assert.Equal(Color.LightCoral, workflow.BackColor)
            ' After the success message, the workflow button changes from LightCoral to
            ' LightGreen.
            Assert.Equal({"Der Prozess wurde erfolgreich gestartet."}, Answering(Sub() workflow.PerformClick(), OK))
            Assert.Equal(Color.LightGreen, workflow.BackColor)
        End Using
    End Sub

End Class
