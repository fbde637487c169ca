' Stand-ins for the host's controls and helpers in the TORTERIO namespace: the error display, the
' data visualizer (a grid with a column tree), the grid classes, the grid filter box and the theme.
Imports System.Text.RegularExpressions

Public Class LogHandler
    Public Shared Sub ShowError(source As Type, message As String, ex As Exception)
        MsgBox(message, MsgBoxStyle.Critical, source.Name)
    End Sub
End Class

Public Class TORTERIO_DataGridView
    Inherits DataGridView
End Class

''' <summary>
''' A grid with a context menu and a tree that holds a node per column under one root node;
''' checking a node shows its column.
''' </summary>
Public Class DataVisualizer
    Inherits UserControl

    Public ReadOnly Property MainGrid As New TORTERIO_DataGridView With {.Name = "MainGrid", .Dock = DockStyle.Fill, .AllowUserToAddRows = False}
    Public ReadOnly Property MainGridMenu As New ContextMenuStrip
    Public ReadOnly Property CategoryTree As New TreeView With {.Dock = DockStyle.Left, .Width = 160, .CheckBoxes = True}
    Public Property DefaultCategoryName As String = ""
    ''' <summary>Whether the columns of a new data source start shown.</summary>
    Public Property NewColumnVisibility As Boolean = True
    Public Property ShowEmptyColumns As Boolean = True
    Public Property ValueColumns As HashSet(Of String)

    Public Sub New()
        ' The top strip leaves room for the buttons that a plug-in lays over the visualizer.
        Padding = New Padding(0, 29, 0, 0)
        Controls.Add(MainGrid)
        Controls.Add(CategoryTree)
        MainGrid.ContextMenuStrip = MainGridMenu
        AddHandler CategoryTree.AfterCheck, Sub(sender, e)
                                                Dim column As DataGridViewColumn = TryCast(e.Node.Tag, DataGridViewColumn)
                                                If column IsNot Nothing Then column.Visible = e.Node.Checked
                                            End Sub
    End Sub

    Public Property IsReadOnly As Boolean
        Get
            Return MainGrid.ReadOnly
        End Get
        Set(value As Boolean)
            MainGrid.ReadOnly = value
        End Set
    End Property

    Public Property DataSource As Object
        Get
            Return MainGrid.DataSource
        End Get
        Set(value As Object)
            MainGrid.DataSource = value
            CategoryTree.Nodes.Clear()
            Dim root As TreeNode = CategoryTree.Nodes.Add(DefaultCategoryName)
            For Each column As DataGridViewColumn In MainGrid.Columns
                column.Visible = NewColumnVisibility
                root.Nodes.Add(New TreeNode(column.HeaderText) With {.Tag = column, .Checked = NewColumnVisibility})
            Next
            root.Expand()
        End Set
    End Property
End Class

''' <summary>Shows only the rows of its grid whose shown text columns hold the typed text, and their count.</summary>
Public Class DataGridFilterBox
    Inherits UserControl

    Private ReadOnly txtFilter As New TextBox With {.Name = "txtFilter", .Dock = DockStyle.Fill}
    Private ReadOnly tmrFilter As New Timer With {.Interval = 250}
    Private m_Datagrid As DataGridView

    Public Property FilterLabel As Label
    Public Property ExcludeColumns As String() = {}
    Public Property FilterPrefix As String
    Public Property FilterPrefixOr As Boolean
    Public Property ManualFilter As String
    Public Property ManualFilterOr As Boolean
    Public Property SetFiltertext As String

    Public Sub New()
        Controls.Add(txtFilter)
        AddHandler txtFilter.TextChanged, Sub(sender, e)
                                              tmrFilter.Stop()
                                              tmrFilter.Start()
                                          End Sub
        AddHandler tmrFilter.Tick, Sub(sender, e)
                                       tmrFilter.Stop()
                                       ApplyFilter()
                                   End Sub
    End Sub

    ''' <summary>Milliseconds from the last key to the filtering.</summary>
    Public Property FilterDelay As Integer
        Get
            Return tmrFilter.Interval
        End Get
        Set(value As Integer)
            tmrFilter.Interval = value
        End Set
    End Property

    Public Property Datagrid As DataGridView
        Get
            Return m_Datagrid
        End Get
        Set(value As DataGridView)
            m_Datagrid = value
            AddHandler value.DataBindingComplete, Sub(sender, e) ApplyFilter()
        End Set
    End Property

    Private Sub ApplyFilter()
        Dim view As DataView = CType(m_Datagrid.DataSource, DataTable).DefaultView
        Dim text As String = Regex.Replace(txtFilter.Text.Trim(), "[\[\]*%]", "[$0]").Replace("'", "''")
        Dim columns = m_Datagrid.Columns.Cast(Of DataGridViewColumn).Where(
            Function(c) TypeOf c Is DataGridViewTextBoxColumn AndAlso c.Visible AndAlso c.DataPropertyName <> "" AndAlso Not ExcludeColumns.Contains(c.Name))
        Dim filter As String = If(text = "", "", String.Join(" OR ", columns.Select(Function(c) $"Convert([{c.DataPropertyName}], 'System.String') LIKE '%{text}%'")))
        If view.RowFilter <> filter Then view.RowFilter = filter
        If FilterLabel IsNot Nothing Then FilterLabel.Text = If(view.Count = 0, "keine Daten gefunden!", view.Count & " Datensätze gefunden")
    End Sub
End Class

Namespace ADGV

    Public Enum ADGVColumnHeaderCellBehavior
        [Default]
    End Enum

    Public Enum ADGVFilterMenuDateTimeGrouping
        Day
    End Enum

    Public Class AdvancedDataGridView
        Inherits DataGridView

        Public Property DefaultCellBehavior As ADGVColumnHeaderCellBehavior
        Public Property DefaultDateTimeGrouping As ADGVFilterMenuDateTimeGrouping
    End Class

End Namespace

Namespace TORTERIO_Theming

    Public Class Theme
        Public Property AccentColor As Color
        Public Property TextColor As Color
    End Class

    Public Class Theming
        Public Shared ReadOnly Property CurrentTheme As New Theme With {.AccentColor = Color.SteelBlue, .TextColor = Color.Black}
    End Class

End Namespace
