' Stand-in for the host's TORTERIO.BLL helpers that the plug-in calls: the INSERT / UPDATE builder,
' date and mail helpers, and the grid column helpers.
Imports System.Data.Common
Imports TORTERIO.XMLStructure

Namespace BLL

    ''' <summary>Builds a parameterised INSERT or UPDATE of one table from the added parameters.</summary>
    Public Class InsertUpateManager
        Private ReadOnly m_DataSource As TORTERIODataSource
        Private ReadOnly m_Table As String
        Private ReadOnly m_Data As New List(Of KeyValuePair(Of String, Object))
        Private ReadOnly m_Where As New List(Of KeyValuePair(Of String, Object))

        Public Sub New(ds As TORTERIODataSource, table As String)
            m_DataSource = ds
            m_Table = table
        End Sub

        Public Sub AddDataParameter(column As String, value As Object)
            m_Data.Add(New KeyValuePair(Of String, Object)(column, value))
        End Sub

        Public Sub AddWhereParameter(column As String, value As Object)
            m_Where.Add(New KeyValuePair(Of String, Object)(column, value))
        End Sub

        Public Function PerformInsert() As Integer
            Dim params As List(Of DbParameter) = CreateParameters(m_Data, "@d")
            Return m_DataSource.ExcecuteNonQuery($"INSERT INTO {m_Table} ({String.Join(",", m_Data.Select(Function(p) p.Key))}) " &
                                                 $"VALUES ({String.Join(",", params.Select(Function(p) p.ParameterName))})", params.ToArray())
        End Function

        Public Function PerformUpdate() As Integer
            Dim data As List(Of DbParameter) = CreateParameters(m_Data, "@d")
            Dim where As List(Of DbParameter) = CreateParameters(m_Where, "@w")
            Return m_DataSource.ExcecuteNonQuery($"UPDATE {m_Table} SET {String.Join(",", m_Data.Select(Function(p, i) p.Key & "=" & data(i).ParameterName))} " &
                                                 $"WHERE {String.Join(" AND ", m_Where.Select(Function(p, i) p.Key & "=" & where(i).ParameterName))}",
                                                 data.Concat(where).ToArray())
        End Function

        Private Function CreateParameters(values As List(Of KeyValuePair(Of String, Object)), prefix As String) As List(Of DbParameter)
            Return values.Select(Function(p, i) m_DataSource.GetNewParameter(prefix & i, p.Value)).ToList()
        End Function
    End Class

    Public Class FMCommon

        ''' <summary>The date as yyyyMMddHHmmss with the time zeroed.</summary>
        Public Shared Function ToX14DateNulled(value As Date) As String
            Return value.Date.ToString("yyyyMMddHHmmss")
        End Function

        ''' <summary>The parameters (Name, Value) of one mail.</summary>
        Public Shared Function GetMailParams(ds As TORTERIODataSource, mailId As Integer) As DataTable
            Return ds.RunQuery("SELECT Name, Value FROM T_PM_EMAIL_PARAM WHERE EMailRowId=@id", {ds.GetNewParameter("@id", mailId)})
        End Function

        ''' <summary>The mail address of a person, or defaultMail where none is stored.</summary>
        Public Shared Function GetEmailFromPNR(ds As TORTERIODataSource, pnr As String, showMessage As Boolean, defaultMail As String) As String
            Dim mail As Object = ds.GetValue("SELECT EMAIL FROM T_FMS_Person WHERE PNR=@pnr", {ds.GetNewParameter("@pnr", pnr)})
            Return If(mail Is Nothing OrElse IsDBNull(mail), defaultMail, mail.ToString())
        End Function

        Public Shared Sub AddTextboxColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, maxInputLength As Integer,
                                               width As Integer, autoSize As DataGridViewAutoSizeColumnsMode, [readOnly] As Boolean, visible As Boolean,
                                               format As String, alignment As DataGridViewContentAlignment, cellStyle As DataGridViewCellStyle)
            Dim column As New DataGridViewTextBoxColumn With {.MaxInputLength = maxInputLength}
            If cellStyle IsNot Nothing Then column.DefaultCellStyle.ApplyStyle(cellStyle)
            AddColumn(dg, column, name, header, dataProperty, width, autoSize, [readOnly], visible, format, alignment)
        End Sub

        Public Shared Sub AddDatumColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer,
                                             autoSize As DataGridViewAutoSizeColumnsMode, [readOnly] As Boolean, visible As Boolean,
                                             format As String, alignment As DataGridViewContentAlignment)
            AddColumn(dg, New DataGridViewTextBoxColumn, name, header, dataProperty, width, autoSize, [readOnly], visible, If(format = "", "d", format), alignment)
        End Sub

        Public Shared Sub AddCheckboxColumnToDG(dg As DataGridView, name As String, header As String, dataProperty As String, width As Integer,
                                                autoSize As DataGridViewAutoSizeColumnsMode, [readOnly] As Boolean, visible As Boolean, threeState As Boolean)
            AddColumn(dg, New DataGridViewCheckBoxColumn With {.ThreeState = threeState}, name, header, dataProperty, width, autoSize, [readOnly], visible,
                      "", DataGridViewContentAlignment.MiddleCenter)
        End Sub

        ''' <summary>A button column named colDelete; the form handles its clicks.</summary>
        Public Shared Sub AddDeleteColumnToDG(dg As DataGridView)
            dg.Columns.Add(New DataGridViewButtonColumn With {.Name = "colDelete", .HeaderText = "", .Text = "Löschen", .UseColumnTextForButtonValue = True, .Width = 60})
        End Sub

        Private Shared Sub AddColumn(dg As DataGridView, column As DataGridViewColumn, name As String, header As String, dataProperty As String, width As Integer,
                                     autoSize As DataGridViewAutoSizeColumnsMode, [readOnly] As Boolean, visible As Boolean,
                                     format As String, alignment As DataGridViewContentAlignment)
            column.Name = name
            column.HeaderText = header
            column.DataPropertyName = dataProperty
            column.Width = width
            column.AutoSizeMode = CType(autoSize, DataGridViewAutoSizeColumnMode)
            column.ReadOnly = [readOnly]
            column.Visible = visible
            column.DefaultCellStyle.Format = format
            column.DefaultCellStyle.Alignment = alignment
            dg.Columns.Add(column)
        End Sub
    End Class

End Namespace
