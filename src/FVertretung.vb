' Lets the user maintain email substitution records, in which one person's email address is paired
' with a substitute person's address over a date range, with a reason and two flags. The
' constructor stores the data source, builds the grid columns and then binds the table that
' DBLayer returns. Records are added from the picker fields, deleted through the grid's delete
' column, and edited in place. Editing enables cmdSave, which acts as the unsaved-changes flag
' that Speichern clears and cmdClose checks.
Imports TORTERIO
Imports TORTERIO.XMLStructure

Public Class FVertretung
    ''' <summary>
    ''' Every DBLayer call and email lookup receives this source, so it must be set before LoadDaten
    ''' runs.
    ''' </summary>
    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource
    ''' <summary>
    ''' This is the currently bound table. LoadDatenDG replaces it each time it runs, and Speichern
    ''' reads its row states to find edits.
    ''' </summary>
    Private m_dt As DataTable

    Public Sub New(ds As TORTERIODataSource)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        m_ds = ds
        ' Turning off generated columns means the grid shows only the columns that LoadStruktur
        ' adds, and not every column of the returned table.
        dgVertretung.AutoGenerateColumns = False
        LoadDaten()
    End Sub

    Private Sub LoadDaten()
        Try
            ' Setting the start date fires dtpVertretVon_ValueChanged, so the end date is also
            ' set, to 14 days later.
            dtpVertretVon.Value = Now()
            ' The columns are added before the grid is bound, so that the data lands in the
            ' defined columns.
            LoadStruktur()
            LoadDatenDG()
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVertretung), "Fehler " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadStruktur()
        Try
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgVertretung, "colPNR", "PNR von", "PNRFrom", 100, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgVertretung, "colIdent", "Person von", "IdentFrom", 100, 100, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgVertretung, "colEmail", "Email von", "EmailFrom", 100, 100, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgVertretung, "colPNRVertretung", "PNR Vertretung", "PNRVertretung", 100, 100, DataGridViewAutoSizeColumnsMode.None, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgVertretung, "colIdentVertretung", "Person Vertretung", "IdentVertretung", 100, 100, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgVertretung, "colEmailVertretung", "Email Vertretung", "EmailVertretung", 100, 100, DataGridViewAutoSizeColumnsMode.Fill, True, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            TORTERIO.BLL.FMCommon.AddDatumColumnToDG(dgVertretung, "colDateFrom", "Datum von", "Datefrom", 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            TORTERIO.BLL.FMCommon.AddDatumColumnToDG(dgVertretung, "colDateTo", "Datum bis", "DateTo", 100, DataGridViewAutoSizeColumnsMode.None, False, True, "", DataGridViewContentAlignment.MiddleLeft)
            TORTERIO.BLL.FMCommon.AddTextboxColumnToDG(dgVertretung, "colVertretungsgrund", "Vertretungsgrund", "Grundvertretung", 500, 100, DataGridViewAutoSizeColumnsMode.Fill, False, True, "", DataGridViewContentAlignment.MiddleLeft, Nothing)
            TORTERIO.BLL.FMCommon.AddCheckboxColumnToDG(dgVertretung, "ColEmailUrsprungsEmail", "Email an Ursprungsemail", "EmailSendToUrsprungEMail", 70, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            TORTERIO.BLL.FMCommon.AddCheckboxColumnToDG(dgVertretung, "ColInaktiv", "Inaktiv", "inaktiv", 50, DataGridViewAutoSizeColumnsMode.None, False, True, False)
            TORTERIO.BLL.FMCommon.AddDeleteColumnToDG(dgVertretung)
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVertretung), "Fehler beim Laden der Struktur " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    Private Sub LoadDatenDG()
        Try
            ' The state of chkShowAlle is passed to the query. Rebinding to a new table discards
            ' any uncommitted grid edits held in the old table.
            m_dt = DBLayer.GetEmailVertretungsdaten(m_ds, chkShowAlle.Checked)
            dgVertretung.DataSource = m_dt

        Catch ex As Exception
            LogHandler.ShowError(GetType(FVertretung), "Fehler beim Laden der Daten " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    Private Sub cmdPersauswahl_Click(sender As System.Object, e As System.EventArgs) Handles cmdPersauswahl.Click
        Try
            ' The selector is preloaded with whatever PNR is already in the textbox. Using
            ' disposes the dialog whether or not a person was picked.
            Using pSelector As New TORTERIO.BLL.Persons.PersonSelector(tbPNR.Text, 1, m_ds, "T_FMS_PERSON")
                pSelector.ShowVirtuellePersonen = False
                If pSelector.ShowSelector(Nothing) = DialogResult.OK Then
                    tbPNR.Text = pSelector.PNRs
                    tbIdent.Text = pSelector.Names
                    ' The email is looked up from the PNR string returned by the selector. If that
                    ' lookup gives an empty string, cmdVertretungAdd_Click refuses the entry.
                    tbEmail.Text = TORTERIO.BLL.FMCommon.GetEmailFromPNR(m_ds, pSelector.PNRs, False, "")
                End If
            End Using
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVertretung), "Fehler bei der Personalauswahl " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    Private Sub cmdPersauswahlVertretung_Click(sender As System.Object, e As System.EventArgs) Handles cmdPersauswahlVertretung.Click
        Try
            Using pSelector As New TORTERIO.BLL.Persons.PersonSelector(tbPNRVertretung.Text, 1, m_ds, "T_FMS_PERSON")
                pSelector.ShowVirtuellePersonen = False
                If pSelector.ShowSelector(Nothing) = DialogResult.OK Then
                    tbPNRVertretung.Text = pSelector.PNRs
                    tbIdentVertretung.Text = pSelector.Names
                    tbEmailVertretung.Text = TORTERIO.BLL.FMCommon.GetEmailFromPNR(m_ds, pSelector.PNRs, False, "")
                End If
            End Using
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVertretung), "Fehler bei der Personalauswahl (Vertretung) " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    Private Sub cmdVertretungAdd_Click(sender As Object, e As System.EventArgs) Handles cmdVertretungAdd.Click
        Try
            ' Only the two email fields are checked. The PNR, name and reason fields may be empty
            ' when the insert runs.
            If tbEmail.Text <> String.Empty AndAlso tbEmailVertretung.Text <> String.Empty Then
                ' The dates, the reason and the checkbox go straight from the controls, and a
                ' literal False is passed for one flag. When the insert returns False, the inputs
                ' are kept so the user can retry.
                If DBLayer.InsertEmailVertretung(m_ds, tbPNR.Text, tbEmail.Text, tbPNRVertretung.Text, tbEmailVertretung.Text, dtpVertretVon.Value, dtpVertretBis.Value, tbVertretungsgrund.Text, False, chkEMailAnUrspruenglichenEmpfänger.Checked) Then
                    LoadDatenDG()
                    ' The inputs are cleared only after a successful insert and a reload.
                    Wertezuruecksetzen()
                End If
            Else
                MsgBox("Es müssen Personen ausgewählt werden, die eine Emailadresse eingetragen haben.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVertretung), " " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    Private Sub Wertezuruecksetzen()
        tbPNR.Text = ""
        tbIdent.Text = ""
        tbEmail.Text = ""
        tbPNRVertretung.Text = ""
        tbIdentVertretung.Text = ""
        tbEmailVertretung.Text = ""
        tbVertretungsgrund.Text = ""
        chkEMailAnUrspruenglichenEmpfänger.Checked = False
        ' Resetting the start date also moves the end date through ValueChanged. For example, if
        ' the start becomes day N, the end becomes day N+14.
        dtpVertretVon.Value = Now
    End Sub

    Private Sub dtpVertretVon_ValueChanged(sender As Object, e As EventArgs) Handles dtpVertretVon.ValueChanged
        ' The end date is overwritten on every start change, so a hand-picked end date is lost
        ' whenever the start is changed afterwards.
        dtpVertretBis.Value = dtpVertretVon.Value.AddDays(14)
    End Sub

    Private Sub chkShowAlle_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowAlle.CheckedChanged
        LoadDatenDG()
    End Sub

    Private Sub dgVertretung_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgVertretung.CellContentClick
        Try
            ' Header clicks report an index of -1 and are ignored here.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                Dim dRow As DataRowView = CType(dgVertretung.Rows(e.RowIndex).DataBoundItem, DataRowView)
                ' Only the delete column reacts to clicks; clicks in other cells do nothing here.
                If dgVertretung.Columns(e.ColumnIndex).Name = "colDelete" Then
                    If MsgBox("Wollen Sie den Eintrag wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' The row is identified by the autouid column of the bound table. The grid
                        ' is reloaded only when the delete reports success.
                        If DBLayer.DeleteEmailVertretung(m_ds, dRow("autouid").ToString) Then
                            LoadDatenDG()
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVertretung), "Fehler im CellContenclick " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    Private Sub dgVertretung_CellValuechanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgVertretung.CellValueChanged
        ' Any cell change enables saving. cmdClose_Click later reads this state as the signal that
        ' there are unsaved edits.
        cmdSave.Enabled = True
    End Sub
    Private Sub dgVertretung_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgVertretung.DataError
        ' Cancelling suppresses the grid's default error dialog for cell values it cannot convert.
        e.Cancel = True
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            Speichern()
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVertretung), " " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    Private Sub Speichern()
        Try
            Dim changed As Boolean = False
            ' Commits the pending edit of the grid's current row, so that it counts as Modified.
            BindingContext(m_dt).EndCurrentEdit()
            For Each row As DataRow In m_dt.Rows
                ' Only rows in the Modified state are written. Rows in other states are skipped.
                If row.RowState = DataRowState.Modified Then
                    Call DBLayer.UpdateEmailVertretung(m_ds, row)
                    changed = True
                    LoadDatenDG()
                End If
            Next
            ' The success message and the disabling of cmdSave happen only if at least one row was
            ' written. Otherwise the button stays enabled.
            If changed Then
                MsgBox("Das Speichern der Änderungen war efolgreich", MsgBoxStyle.Information)
                cmdSave.Enabled = False
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(FVertretung), " " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' An enabled save button means edits have not been saved yet.
        If cmdSave.Enabled Then
            If MsgBox("Daten wurden noch nicht gespeichert." & vbNewLine & "Wollen Sie die Daten vorher speichern?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The form closes after the save attempt even if it failed, because Speichern
                ' reports its own errors and does not rethrow them.
                Speichern()
                Me.Close()
            Else
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub
End Class
