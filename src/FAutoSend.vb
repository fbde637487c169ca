' Shows the T_PM_EVROOT_MAP rows in a grid and writes changed AutoSend values back by ID. The
' constructor loads the rows; Save writes pending edits as parameterized updates and then closes,
' while Cancel closes without writing.
Imports System.Data.Common
Imports TORTERIO.XMLStructure

Public Class FAutoSend
    Private m_DataSource As TORTERIODataSource

    Public Sub New(DataSource As TORTERIODataSource)
        InitializeComponent()
        ' With column generation off, the grid shows only the columns defined on it, not every
        ' column the SELECT returns.
        Me.dgvEvMap.AutoGenerateColumns = False
        m_DataSource = DataSource

        ' LoadData reads m_DataSource, so it must run after the assignment.
        LoadData()

    End Sub

    Private Sub LoadData()
        Me.dgvEvMap.DataSource = m_DataSource.RunQuery("SELECT * FROM T_PM_EVROOT_MAP")
    End Sub

    Private Sub SaveData()
        Try
            ' Commits the pending edit of the grid's current row, so that GetChanges holds it.
            BindingContext(Me.dgvEvMap.DataSource).EndCurrentEdit()
            ' GetChanges returns Nothing when no row changed, which skips the loop.
            If DirectCast(Me.dgvEvMap.DataSource, DataTable).GetChanges IsNot Nothing Then
                For Each row As DataRow In DirectCast(Me.dgvEvMap.DataSource, DataTable).GetChanges.Rows
                    ' Only AutoSend is written, so edits to other columns of a changed row are not
                    ' saved.
                    Dim sSQLUpdate As String = "UPDATE T_PM_EVROOT_MAP set AutoSend=@autosend where ID=@id"
                    Dim paramsUpdate As New List(Of DbParameter)
                    paramsUpdate.Add(m_DataSource.GetNewParameter("@autosend", row.Item("AutoSend")))
                    paramsUpdate.Add(m_DataSource.GetNewParameter("@id", row.Item("ID")))
                    m_DataSource.ExcecuteNonQuery(sSQLUpdate, paramsUpdate.ToArray)
                Next
            End If
        Catch ex As Exception
            ' The error is shown, and cmdSave_Click still closes the form afterwards.
            TORTERIO.LogHandler.ShowError(GetType(FAutoSend), "Fehler beim Speichern.", ex)
        End Try
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        SaveData()
        Me.Close()
    End Sub
End Class
