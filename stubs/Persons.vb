' Stand-in for the host's person selector (TORTERIO.BLL.Persons): a dialog listing the persons of
' the named table; OK hands back the chosen PNRs and names, each joined by ";".
Imports TORTERIO.XMLStructure

Namespace BLL.Persons

    Public Class PersonSelector
        Inherits Form

        Private ReadOnly dgPersons As New DataGridView With {.Name = "dgPersons", .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                                                             .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        Private ReadOnly cmdOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
        Private ReadOnly cmdCancel As New Button With {.Text = "Abbrechen", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Bottom}

        Public Property ShowVirtuellePersonen As Boolean
        Public Property PNRs As String = ""
        Public Property Names As String = ""

        Public Sub New(selectedPNRs As String, maxCount As Integer, ds As TORTERIODataSource, table As String)
            Text = "Personenauswahl"
            Size = New Size(400, 400)
            dgPersons.MultiSelect = maxCount <> 1
            dgPersons.DataSource = ds.RunQuery("SELECT PNR, IDENT FROM " & table & " ORDER BY IDENT")
            Controls.AddRange({dgPersons, cmdOK, cmdCancel})
            AcceptButton = cmdOK
            CancelButton = cmdCancel
        End Sub

        Public Function ShowSelector(owner As IWin32Window) As DialogResult
            Dim result As DialogResult = ShowDialog(owner)
            If result = DialogResult.OK Then
                Dim chosen As List(Of DataRowView) = dgPersons.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.DataBoundItem, DataRowView)).ToList()
                PNRs = String.Join(";", chosen.Select(Function(p) p("PNR").ToString()))
                Names = String.Join(";", chosen.Select(Function(p) p("IDENT").ToString().TrimEnd()))
            End If
            Return result
        End Function
    End Class

End Namespace
