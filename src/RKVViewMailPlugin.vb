' Shows mail records from a configured data source in a grid, lets the user mark them to send or
' ignore and edit their recipient addresses, and writes changed rows back to T_PM_EMAIL. The
' filter state (three checkboxes plus an optional date range) feeds FillList. FillList rebinds the
' grid, locks every column except the editable ones, colors rows by status and restores saved
' column widths. Every filter change, reload, date-filter change and save goes back through
' FillList. Selecting a row loads its parameters and a template-based preview. Report windows are
' tracked in a shared dictionary, and a PM workflow can be started and checked through PMClient.
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.PM.Runtime.ClientInterface
Imports TORTERIO.XMLStructure
Imports System.Data.Common

<TORTERIO.PlugInLib.PlugInInfoAttribute("RKVViewMailPlugin", True, "", False, "", True),
 TORTERIO.PlugInLib.SecurityInfoAttribute(RKVViewMailPlugin.ProvidedName)>
Public Class RKVViewMailPlugin
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC


    Public Const ProvidedName As String = "ProcessMail"
    ''' <summary>
    ''' Set only in Main_Load and only when reading is allowed, so methods that use it directly fail
    ''' before a successful load.
    ''' </summary>
    Private m_datasource As TORTERIO.XMLStructure.TORTERIODataSource

    Private m_SecPolicy As TORTERIO.BLL.DRARALIO.DRARALIOSecurityPolicy
    ''' <summary>
    ''' Passed unchanged as the user argument when the mail workflow is started in
    ''' cmdCreateWorkflow_Click.
    ''' </summary>
    Private m_UID As Integer = -1
    Private m_EnableEvents As Boolean = True

    Private m_DockContentHandler As WeifenLuo.WinFormsUI.Docking.DockContent
    ''' <summary>
    ''' Lower bound of the date filter. The constructor sets it, bDateFilter_Click changes it, and
    ''' it is passed with the other filter values to DBLayer.SelectMails.
    ''' </summary>
    Private m_FilterDateFrom As DateTime
    Private m_FilterDateTo As DateTime
    ''' <summary>
    ''' When False, FillList still passes both dates, but the flag tells SelectMails whether to
    ''' apply them.
    ''' </summary>
    Private m_FilterDates As Boolean
    ''' <summary>
    ''' Holds the table currently bound to the grid, so save and cancel can work on the same rows
    ''' the user edited.
    ''' </summary>
    Private m_MailTable As DataTable

    ''' <summary>
    ''' Holds open report windows keyed by their ID. The arrange, minimize, restore, close and
    ''' update methods all iterate this dictionary.
    ''' </summary>
    Private m_ReportWindows As New Dictionary(Of Guid, FReports)

    ''' <summary>
    ''' Builds the controls, reads the inherited security policy for ProvidedName and sets the
    ''' default filter. The data source is not touched until Main_Load.
    ''' </summary>
    Public Sub New()
        Call InitializeComponent()
        m_SecPolicy = TORTERIO.BLL.DRARALIO.DRARALIOSecurityProvider.GetInheritedSecPolicy(ProvidedName)

        AddHandler dvMail.MainGrid.Sorted, AddressOf dvMail_MainGrid_Sorted

        Dim AlleSendenMenuItem As New ToolStripMenuItem("Alle senden", Nothing, AddressOf AlleSenden)
        Dim AlleIgnorierenMenuItem As New ToolStripMenuItem("Alle ignorieren", Nothing, AddressOf AlleIgnorieren)
        ' Each insert goes to index 0, so the three inserts end up in reverse order: "Alle
        ' senden", then "Alle ignorieren", then the separator, then the menu's existing items.
        dvMail.MainGridMenu.Items.Insert(0, New ToolStripSeparator())
        dvMail.MainGridMenu.Items.Insert(0, AlleIgnorierenMenuItem)
        dvMail.MainGridMenu.Items.Insert(0, AlleSendenMenuItem)

        ' Columns come from whatever SelectMails returns. The grid is editable overall, but
        ' FillList makes most DataColumns read-only, so only the mail flags and address columns
        ' can be edited.
        dvMail.MainGrid.AutoGenerateColumns = True
        dvMail.MainGrid.ReadOnly = False

        ' Sets the window end to the last day of the current month at midnight, using DaysInMonth
        ' so 28, 29, 30 and 31-day months all work.
        m_FilterDateTo = New DateTime(Now.Year, Now.Month, DateTime.DaysInMonth(Now.Year, Now.Month))
        ' Going back twelve months and adding one day gives twelve whole months. For example, if
        ' To is day 30 of a 30-day month, a year earlier is day 30 of that month, and plus one is
        ' day 1 of the following month.
        m_FilterDateFrom = m_FilterDateTo.AddMonths(-12).AddDays(1)

        m_FilterDates = True

    End Sub

    ''' <summary>
    ''' Called from Main_Load after the header is added. It adjusts the hosting container rather
    ''' than this control alone.
    ''' </summary>
    Private Sub InitializeControlState()

        SuspendLayout()
        BackColor = Color.White

        ' Hide Menu
        ContainerFormMenu.Visible = False
        ' The container's minimum size is the control's minimum plus 10 by 30 pixels, leaving room
        ' for the container's own frame.
        ContainerForm.MinimumSize = New System.Drawing.Size(Me.MinimumSize.Width + 10, Me.MinimumSize.Height + 30)
        ContainerForm.Icon = Icon.FromHandle(My.Resources.PlugInIcon.GetHicon())
        ResumeLayout(True)

    End Sub


    Private Sub Main_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' Hier Code beim Laden des Plugins einfügen
        Try
            ' Without read rights nothing is loaded: controls are removed, the user is told, and
            ' the control is disabled. m_datasource then stays Nothing.
            If m_SecPolicy.AllowRead Then


                m_datasource = XMLProject.ActiveProject.GetDataSource(My.Settings.DataSource)


                LoadHeader()
                InitializeControlState()
                ' The handler is attached before FillList binds data, so any selection change
                ' raised during the first load already fills the parameter grid.
                AddHandler dvMail.MainGrid.SelectionChanged, AddressOf OnSelectionChanged

                ApplyRights()

                ' Must be set before any binding, so the parameter grid keeps its designer-defined
                ' columns instead of generating one per field.
                dgParams.AutoGenerateColumns = False
                FillList()
                ' Colors the workflow button to reflect the current process state as soon as the
                ' plugin opens.
                CheckIfRunning()

            Else
                Controls.Clear()
                MsgBox("Keine Rechte", MsgBoxStyle.Information, "MailPlugin...")
                Enabled = False
            End If

        Catch ex As Exception
            MsgBox("Fehler beim laden des Formuals." & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Fehler...")
        End Try


    End Sub

    Private Sub ApplyRights()
    End Sub

    Private Sub LoadHeader()


        ' Adds the shared plugin header. Reports and help buttons are hidden, but ReportClicked is
        ' still routed to cmdReports_Click.
        Dim header As New TORTERIO.PlugInLib.ucHeader
        panTop.Controls.Add(header)
        header.Title = "Prozessmanagement"
        header.ShowReports = False
        header.ShowHelp = False
        AddHandler header.ReportClicked, AddressOf cmdReports_Click
        header.Dock = DockStyle.Fill

    End Sub

    ''' <summary>
    ''' Context-menu action. It sets SendMail on every grid row, and the bound DataRows become
    ''' Modified, so cmdSave_Click writes them.
    ''' </summary>
    Private Sub AlleSenden(sender As Object, e As System.EventArgs)
        For Each row As DataGridViewRow In dvMail.MainGrid.Rows
            row.Cells("SendMail").Value = True
        Next

    End Sub

    ''' <summary>
    ''' Same as AlleSenden but for IgnoreMail. It does not clear SendMail, and PaintRows gives
    ''' IgnoreMail priority when both are set.
    ''' </summary>
    Private Sub AlleIgnorieren(sender As Object, e As System.EventArgs)
        For Each row As DataGridViewRow In dvMail.MainGrid.Rows
            row.Cells("IgnoreMail").Value = True
        Next

    End Sub

    ''' <summary>
    ''' Central reload: queries with the current filter, rebinds, locks columns, checks the category
    ''' tree, shows the not-sent hint, restores widths and repaints. Any failure is shown with the
    ''' full exception text.
    ''' </summary>
    Private Sub FillList()
        Try

            If m_datasource IsNot Nothing Then

                Dim resultTable As DataTable = DBLayer.SelectMails(m_datasource,
                                                                   chkShowIgnored.Checked,
                                                                   chkShowSended.Checked,
                                                                   chkShowOpen.Checked,
                                                                   m_FilterDateFrom,
                                                                   m_FilterDateTo,
                                                                   m_FilterDates)

                ' Clearing the source first forces the grid to rebind and regenerate its columns
                ' even if the new table has the same shape.
                dvMail.DataSource = Nothing

                m_MailTable = resultTable
                dvMail.DataSource = resultTable

                ' Column names are compared in lower case. IgnoreMail, SendMail and every column
                ' starting with "email" (EMailTO, EMailCC, EMailBCC) stay editable, and these are
                ' exactly the fields cmdSave_Click writes back.
                For Each col As DataColumn In resultTable.Columns
                    Dim columnName As String = col.ColumnName.ToLower()
                    If columnName <> "ignoremail" And columnName <> "sendmail" And Not columnName Like "email*" Then
                        col.ReadOnly = True
                    End If
                Next

                ' Checks every child of the first root category node, so after a reload no
                ' category is filtered out.
                If dvMail.CategoryTree.Nodes.Count > 0 Then
                    Dim rootnode As TreeNode = dvMail.CategoryTree.Nodes(0)
                    For Each node As TreeNode In rootnode.Nodes
                        node.Checked = True
                    Next
                End If

                ' The label is hidden first and shown as soon as one row's Sendestatus is "Nicht
                ' gesendet"; the loop stops at the first match.
                lblMailNotSent.Visible = False
                For Each row As DataRow In resultTable.Rows
                    If row("Sendestatus").ToString = "Nicht gesendet" Then
                        lblMailNotSent.Visible = True
                        Exit For
                    End If
                Next

                ' Widths are applied after binding because the columns are only generated when the
                ' DataSource is set.
                LoadColWidths()
                PaintRows()

            End If
        Catch ex As Exception
            MsgBox("Fehler beim lesen der Daten!" & vbNewLine & ex.ToString, MsgBoxStyle.Critical, "Fehler...")
        End Try
    End Sub

    ''' <summary>
    ''' Color rules are checked in order. IgnoreMail true gives gray regardless of the other flags.
    ''' Otherwise SendMail true gives red, overwritten with green when GesendetAm is later than the
    ''' fixed cutoff. Rows matching neither rule keep their current color. DBNull checks come first
    ''' so the Boolean comparison never sees a null cell.
    ''' </summary>
    Private Sub PaintRows()
        For Each row As DataGridViewRow In dvMail.MainGrid.Rows
            If Not IsDBNull(row.Cells("IgnoreMail").Value) AndAlso row.Cells("IgnoreMail").Value = True Then
                PaintRow(row, Color.Gray)
            ElseIf Not IsDBNull(row.Cells("SendMail").Value) AndAlso row.Cells("SendMail").Value = True Then
                PaintRow(row, Color.Red)
                If Not IsDBNull(row.Cells("GesendetAm").Value) AndAlso CDate(row.Cells("GesendetAm").Value) > New DateTime(2000, 1, 1) Then
                    PaintRow(row, Color.Green)
                End If
            End If

        Next

    End Sub

    Private Sub PaintRow(ByVal Row As DataGridViewRow, ByVal Color As Color)

        For Each cell As DataGridViewCell In Row.Cells
            cell.Style.BackColor = Color
        Next

    End Sub

    ''' <summary>
    ''' Repaints after every sort so each row's color matches its own data in the new row order.
    ''' </summary>
    Private Sub dvMail_MainGrid_Sorted(sender As Object, e As System.EventArgs)
        PaintRows()
    End Sub

    Private Sub chkShowOpen_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkShowOpen.CheckedChanged
        FillList()
    End Sub

    ''' <summary>
    ''' One handler serves both the ignored and sent checkboxes; each toggle reloads with the new
    ''' filter.
    ''' </summary>
    Private Sub chkShowIgnored_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkShowIgnored.CheckedChanged, chkShowSended.CheckedChanged
        FillList()
    End Sub

    Private Sub cmdReload_Click(sender As Object, e As System.EventArgs) Handles cmdReload.Click
        FillList()
    End Sub

    ''' <summary>
    ''' Writes back only rows whose state is Modified, one UPDATE per row keyed by ID. It then
    ''' accepts the changes and reloads from the database.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As System.EventArgs) Handles cmdSave.Click

        If m_MailTable IsNot Nothing Then

            Try
                ' Commits the pending edit of the grid's current row, so that it counts as Modified.
                BindingContext(m_MailTable).EndCurrentEdit()

                ' If a write throws partway through, AcceptChanges is skipped. The rows already
                ' written keep their Modified state and are written again on the next save.
                For Each row As DataRow In m_MailTable.Rows
                    If row.RowState = DataRowState.Modified Then

                        ' In VB the declared bound is the last index, so this array holds six
                        ' parameters (0 to 5).
                        Dim params(5) As DbParameter
                        params(0) = m_datasource.GetNewParameter("@igmail", row("IgnoreMail"))
                        params(1) = m_datasource.GetNewParameter("@sendmail", row("sendmail"))
                        ' Appending an empty string turns a DBNull address into "" so the
                        ' parameter always carries a string.
                        params(2) = m_datasource.GetNewParameter("@mails", row("EMailTO") & "")
                        params(3) = m_datasource.GetNewParameter("@mailsCC", row("EMailCC") & "")
                        params(4) = m_datasource.GetNewParameter("@mailsBCC", row("EMailBCC") & "")
                        params(5) = m_datasource.GetNewParameter("@id", row("ID"))

                        Dim Sqlstring As String = "UPDATE T_PM_EMAIL SET IgnoreMail=@igmail, " &
                            "SendMail=@sendmail, " &
                            "EMailTO=@mails, " &
                            "EMailCC=@mailsCC, " &
                            "EMailBCC=@mailsBCC " &
                            "WHERE ID=@id"

                        m_datasource.ExcecuteNonQuery(Sqlstring, params)

                    End If
                Next
                ' Resets every row to Unchanged, so a second save without new edits sends no
                ' updates.
                m_MailTable.AcceptChanges()
                MsgBox("Daten wurden erfolgreich gespeichert.", MsgBoxStyle.Information, "Speichern...")
                FillList()

            Catch ex As Exception
                MsgBox("Fehler beim schreiben in die Datenbank!" & vbNewLine & ex.ToString, MsgBoxStyle.Critical, "Fehler...")
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Reverts every row to its values from the last load or save. The grid follows because it is
    ''' bound to the same table.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As System.EventArgs) Handles cmdCancel.Click
        If m_MailTable IsNot Nothing Then
            m_MailTable.RejectChanges()
        End If

    End Sub


    ''' <summary>
    ''' With exactly one full row selected, that row's ID is used. Otherwise the row of the first
    ''' selected cell is used. With no selection the parameter grid is cleared. Errors go to the
    ''' shared log handler instead of a message box.
    ''' </summary>
    Private Sub OnSelectionChanged(sender As Object, e As EventArgs)

        Try
            Dim Mygrid As DataGridView = DirectCast(sender, DataGridView)


            If Mygrid.SelectedRows.Count = 1 Then

                Dim rv As DataRowView = DirectCast(Mygrid.SelectedRows(0).DataBoundItem, DataRowView)
                FillParams(CInt(rv("ID")))
                FillMailPreview(CInt(rv("ID")))

            ElseIf Mygrid.SelectedCells.Count > 0 Then
                Dim rv As DataRowView = DirectCast(Mygrid.Rows(Mygrid.SelectedCells(0).RowIndex).DataBoundItem, DataRowView)
                FillParams(CInt(rv("ID")))
                FillMailPreview(CInt(rv("ID")))
            Else
                dgParams.DataSource = Nothing

            End If
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(RKVViewMailPlugin), "Fehler beim Laden der Mailparameter!", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the parameters of the given mail ID from DBLayer to the parameter grid.
    ''' </summary>
    Private Sub FillParams(id As Integer)
        dgParams.DataSource = DBLayer.SelectParams(m_datasource, id)
    End Sub

    Private Function GetCurrentIds() As String

    End Function

    Private Sub cmdReports_Click(sender As Object, e As EventArgs)

        Try


            Dim ObjectList() As String = {"000000-000-000"}

            Dim SelectedObjects As String = ""
            Dim SQL As String = ""

            SQL = GetCurrentIds()
            If Not SQL = String.Empty Then


                Dim reportsDir As String = TORTERIO.PlugInLib.PlugInManager.ReportsPath
                Dim frmReports As New FReports(reportsDir, "AUFTRAG", ObjectList, m_datasource.Connection, SelectedObjects, DRARALIOSecurityProvider.CurrentUser.Name,
                                               ReportWindowStyle.SelfResizeable, EnumReportAusgabe.Standard) With {.Filter = FReports.FilterScope.Selection}

                AddHandler frmReports.FormClosing, AddressOf ReportFormClosing
                AddHandler frmReports.ArrangeReportWindows, AddressOf ArrangeReportWindows
                AddHandler frmReports.MinimizeReportWindows, AddressOf MinimizeWindows
                AddHandler frmReports.RestoreReportWindows, AddressOf RestoreWindows
                AddHandler frmReports.UpdateReportDataSetEvent, AddressOf UpdateReportDataSet
                ' The same parameter name is overwritten in UpdateReportWindows, so both places
                ' must stay in step.
                frmReports.SQLParameters.Add("@aufids", SQL)
                m_ReportWindows.Add(frmReports.ID, frmReports)
                frmReports.StartPosition = FormStartPosition.CenterScreen
                frmReports.Show()

            Else
                MsgBox("Keine Aufträge in der aktuellen Auswahl vorhanden!", MsgBoxStyle.Information, "Auftragsmanagement...")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs when a report window asks for its data. Only the report named "buchungsaufstellung"
    ''' (any case) is changed; every other report keeps its original data.
    ''' </summary>
    Private Sub UpdateReportDataSet(sender As Object, e As UpdateReportDataSetEventArgs)
        If e.ReportName.ToLower() = "buchungsaufstellung" Then
            'Die Beschreibungstexte werden beim Versuch den Report zu erzeugen nun transparent verschlüsselt daher wird hier die Entschlüsselung's-
            'möglichkeit geschaffen!!
            e.UpdatedData = e.Data.Copy

            ' A 32-byte key is derived from fixed inputs and Base64-encoded, giving the pass
            ' string AESCrypto.Decrypt expects.
            Dim CryptoPass As String = Convert.ToBase64String(TORTERIO.Crypto.PasswordDeriveBytes.DeriveBytes(32, "<password>", "<salt>"))

            ' Collumnswise decryption
            ' First I tried whole row decryption with parsing,
            ' later I found out that Crystal cannot read the pass fields from the db (grrrr)

            For Each dr As DataRow In e.UpdatedData.Rows
                ' Decrypts five text columns in each row of the copy. The source data passed in
                ' e.Data is left unchanged.
                dr("projekt") = TORTERIO.Crypto.AESCrypto.Decrypt(dr("projekt"), CryptoPass)
                dr("proj_beschr") = TORTERIO.Crypto.AESCrypto.Decrypt(dr("proj_beschr"), CryptoPass)
                dr("Teilprodukt") = TORTERIO.Crypto.AESCrypto.Decrypt(dr("Teilprodukt"), CryptoPass)
                dr("Auftragstyp") = TORTERIO.Crypto.AESCrypto.Decrypt(dr("Auftragstyp"), CryptoPass)
                dr("Beschreibung") = TORTERIO.Crypto.AESCrypto.Decrypt(dr("Beschreibung"), CryptoPass)
            Next
            ' Marks the decrypted values as the rows' unchanged state.
            e.UpdatedData.AcceptChanges()
        End If

    End Sub


    ''' <summary>
    ''' Removes the closing window from the dictionary unless it is tagged "IGNORE", which
    ''' CloseAllReportWindows sets on windows it closes itself.
    ''' </summary>
    Private Sub ReportFormClosing(sender As Object, e As FormClosingEventArgs)
        Try

            Dim rForm As FReports = DirectCast(sender, FReports)
            Dim FormGuid As Guid = rForm.ID
            If m_ReportWindows.ContainsKey(FormGuid) AndAlso rForm.Tag <> "IGNORE" Then
                m_ReportWindows.Remove(FormGuid)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Tags each window before closing it, so ReportFormClosing does not remove entries from the
    ''' dictionary while this loop enumerates it; removing during a For Each would throw. The
    ''' dictionary is cleared once afterwards.
    ''' </summary>
    Private Sub CloseAllReportWindows()
        Try
            For Each ReportWindow As FReports In m_ReportWindows.Values
                ReportWindow.Tag = "IGNORE"
                ReportWindow.Close()
                ReportWindow.Dispose()
            Next
            m_ReportWindows.Clear()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub UpdateReportWindows()
        Dim ObjectList() As String = {"000000-000-000"}
        Dim SelectedObjects As String = ""
        Dim SQL As String = GetCurrentIds()

        For Each ReportWindow As FReports In m_ReportWindows.Values
            ReportWindow.SelectedObjects = SelectedObjects
            ReportWindow.ObjectList = ObjectList
            ReportWindow.SQLParameters("@aufids") = SQL
        Next
    End Sub

    ''' <summary>
    ''' Tiles all open report windows side by side across the working area of the screen that shows
    ''' the requesting window. For example, a 1920-pixel-wide area with 3 windows gives each window
    ''' a width of 640 at x = 0, 640 and 1280. The division is rounded when assigned to the Integer
    ''' width.
    ''' </summary>
    Private Sub ArrangeReportWindows(sender As Object, e As EventArgs)
        Dim reportScreen As System.Windows.Forms.Screen = Screen.FromHandle(CType(sender, FReports).Handle)
        Dim Width As Integer = reportScreen.WorkingArea.Width / m_ReportWindows.Count
        Dim I As Integer = 0
        For Each ReportWindow As Form In m_ReportWindows.Values
            ReportWindow.WindowState = FormWindowState.Normal
            ReportWindow.Location = New Point(Width * I, 0)
            ReportWindow.Size = New Size(Width, reportScreen.WorkingArea.Height)
            I += 1
        Next
    End Sub
    ''' <summary>
    ''' Minimizes every registered report window, not only the one that raised the event.
    ''' </summary>
    Private Sub MinimizeWindows(sender As Object, e As EventArgs)
        For Each ReportWindow As Form In m_ReportWindows.Values
            ReportWindow.WindowState = FormWindowState.Minimized
        Next
    End Sub
    ''' <summary>
    ''' Restores every registered report window to normal size.
    ''' </summary>
    Private Sub RestoreWindows(sender As Object, e As EventArgs)
        For Each ReportWindow As Form In m_ReportWindows.Values
            ReportWindow.WindowState = FormWindowState.Normal
        Next
    End Sub

    ''' <summary>
    ''' Starts the System/Mail/PM event, aborting any existing one first, then recolors the button
    ''' through CheckIfRunning before confirming.
    ''' </summary>
    Private Sub cmdCreateWorkflow_Click(sender As Object, e As System.EventArgs) Handles cmdCreateWorkflow.Click
        Try
            PMClient.CreateEventAbortExsisting(m_datasource, "System", "Mail", "PM", Nothing, m_UID)
            CheckIfRunning()
            MsgBox("Der Prozess wurde erfolgreich gestartet.", MsgBoxStyle.Information, "Prozess starten...")
        Catch ex As Exception
            MsgBox("Fehler beim starten des Prozesses!" & vbNewLine & ex.ToString, MsgBoxStyle.Critical, "Fehler...")
        End Try
    End Sub

    ''' <summary>
    ''' Green means at least one System/Mail/PM event exists. Coral means none was found or the call
    ''' returned Nothing.
    ''' </summary>
    Private Function CheckIfRunning() As Boolean
        Dim evts As Dictionary(Of String, PMEvent) = PMClient.GetEvents(m_datasource, "System", "Mail", "PM")
        If Not evts Is Nothing AndAlso evts.Count > 0 Then
            cmdCreateWorkflow.BackColor = Color.LightGreen
            Return True
        Else
            cmdCreateWorkflow.BackColor = Color.LightCoral
            Return False
        End If
    End Function

    Private Sub cmdConfigParamFields_Click(sender As Object, e As System.EventArgs) Handles cmdConfigParamFields.Click
    End Sub

    ''' <summary>
    ''' Saves each grid column as "Name=Width;", for example "ID=50;EMailTO=200;", in the ColWidths
    ''' user setting.
    ''' </summary>
    Private Sub cmdSaveColWidths_Click(sender As Object, e As System.EventArgs) Handles cmdSaveColWidths.Click
        Dim Colstring As String = ""
        For Each col As DataGridViewColumn In dvMail.MainGrid.Columns
            Colstring &= col.Name & "=" & col.Width & ";"
        Next

        My.Settings.ColWidths = Colstring
        ' Mono saves a user setting that was never assigned as empty, which would lose the data
        ' source's name for the next start.
        My.Settings.DataSource = My.Settings.DataSource
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Parses the format written by cmdSaveColWidths_Click. The empty piece after the final ";" is
    ''' skipped by the empty-name check, and names not present in the current grid are ignored.
    ''' </summary>
    Private Sub LoadColWidths()
        Dim ColString As String = My.Settings.ColWidths
        If ColString <> String.Empty Then
            For Each CText As String In ColString.Split(";"c)
                Dim WidthStrings() As String = CText.Split("="c)
                If WidthStrings(0) <> String.Empty Then
                    If dvMail.MainGrid.Columns.Contains(WidthStrings(0)) Then
                        dvMail.MainGrid.Columns(WidthStrings(0)).Width = CInt(WidthStrings(1))
                    End If
                End If
            Next
        End If


    End Sub


    ''' <summary>
    ''' Reads the template path stored for the mail and, if the file exists, loads it with the
    ''' system default encoding and fills in its tokens.
    ''' </summary>
    Private Sub FillMailPreview(ID As Integer)


        ' Select Message Template
        Dim template As String = DBLayer.SelectTemplate(m_datasource, ID)
        Dim message As String = ""
        If template <> String.Empty Then
            If System.IO.File.Exists(template) Then
                message = System.IO.File.ReadAllText(template, System.Text.Encoding.Default)
                ReplaceInfoTokens(ID, message)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces each "#name#" token with its parameter value. The name is lowercased and
    ''' String.Replace is case-sensitive, so template tokens must be lowercase. Line breaks in
    ''' values become "&lt;br/&gt;"; for example, a parameter Kunde with value "A", a line break,
    ''' then "B" turns "#kunde#" into "A&lt;br/&gt;B".
    ''' </summary>
    Private Sub ReplaceInfoTokens(MailID As Integer, ByRef Message As String)
        Dim FieldToken As String = "#"
        Dim FieldSuffix As String = "#"

        Dim Params As DataTable = TORTERIO.BLL.FMCommon.GetMailParams(m_datasource, MailID)
        If Not Params Is Nothing AndAlso Params.Rows.Count > 0 Then

            For Each row As DataRow In Params.Rows
                Message = Message.Replace(FieldToken & row("Name").ToString.ToLower() & FieldSuffix,
                                          row("Value").ToString.Replace(vbNewLine, "<br/>"))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Shows the auto-send dialog modally with the same data source. Using disposes it when it
    ''' closes.
    ''' </summary>
    Private Sub cmdAutoSend_Click(sender As Object, e As System.EventArgs) Handles cmdAutoSend.Click
        Using fr As New FAutoSend(m_datasource)
            fr.ShowDialog()
        End Using
    End Sub


    ''' <summary>
    ''' The dialog starts with the current filter. Only OK copies the dates and the enable flag back
    ''' and reloads; cancelling keeps the old filter and the current list.
    ''' </summary>
    Private Sub bDateFilter_Click(sender As Object, e As System.EventArgs) Handles bDateFilter.Click

        Try

            Using fr As New FDate()
                fr.datVon.Value = m_FilterDateFrom
                fr.datTo.Value = m_FilterDateTo
                fr.chkEnable.Checked = m_FilterDates


                If fr.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    m_FilterDateFrom = fr.datVon.Value
                    m_FilterDateTo = fr.datTo.Value
                    m_FilterDates = fr.chkEnable.Checked
                    FillList()
                End If
            End Using

        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(RKVViewMailPlugin), "Fehler beim Filtern!", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the substitution dialog modally, centered on the plugin and using the plugin icon.
    ''' Errors are logged through the shared log handler.
    ''' </summary>
    Private Sub cmdVertretung_Click(sender As Object, e As EventArgs) Handles cmdVertretung.Click
        Try


            Using frm As New FVertretung(m_datasource)
                frm.StartPosition = FormStartPosition.CenterParent
                frm.Icon = Icon.FromHandle(My.Resources.PlugInIcon.GetHicon())
                frm.ShowDialog()
            End Using
        Catch ex As Exception
            TORTERIO.LogHandler.ShowError(GetType(RKVViewMailPlugin), "Fehler bei der Verwaltung der Vertretung " & vbCrLf & ex.Message, ex)
        End Try

    End Sub
End Class
