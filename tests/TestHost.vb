Imports System.IO
Imports System.Reflection
Imports GarlaRenHost
Imports TORTERIO.XMLStructure

''' <summary>Runs the plug-in as the example host does, and answers the modal windows it opens.</summary>
Friend Module TestHost

    ''' <summary>A new database from schema.sql, registered and signed in as the host does it.</summary>
    Friend Function NewDatabase(Optional sql As String = "") As TORTERIODataSource
        Dim ds As TORTERIODataSource = Host.OpenDatabase(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".db"))
        Host.SignIn()
        If sql <> "" Then ds.ExcecuteNonQuery(sql)
        Return ds
    End Function

    Private m_Answering As Integer

    ''' <summary>
    ''' Shows the plug-in in its container. While no Answering call runs, a modal window that opens (an
    ''' error message) is cancelled and its text logged, so that a failing test ends instead of waiting.
    ''' </summary>
    Friend Function ShowPlugIn() As Form
        Dim guard As New Timer With {.Interval = 200}
        AddHandler guard.Tick, Sub(sender, e)
                                   If m_Answering > 0 Then Return
                                   For Each window As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToList()
                                       Console.WriteLine("Unexpected window: " & TextOf(window))
                                       window.DialogResult = DialogResult.Cancel
                                   Next
                               End Sub
        guard.Start()
        Dim container As Form = Host.CreateContainer()
        container.Show()
        Application.DoEvents()
        Return container
    End Function

    Friend Function Find(Of T As Control)(parent As Control, name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    Friend Function Grid(container As Form) As DataGridView
        Return Find(Of TORTERIO.DataVisualizer)(container, "dvMail").MainGrid
    End Function

    ''' <summary>The rows of a query, "|" between rows and "," between values, a Boolean as 1 or 0.</summary>
    Friend Function Rows(ds As TORTERIODataSource, sql As String) As String
        Return String.Join("|", ds.RunQuery(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray.Select(Function(v) If(TypeOf v Is Boolean, -CInt(v), v)))))
    End Function

    Friend Function Column(Of T)(view As DataGridView, name As String) As List(Of T)
        Return view.Rows.Cast(Of DataGridViewRow).Select(Function(r) CType(r.Cells(name).Value, T)).ToList()
    End Function

    ''' <summary>
    ''' Runs the action and hands each modal window it opens to the next reply, which must close it
    ''' (a window past the replies, or whose reply fails, is cancelled); returns the windows' texts.
    ''' </summary>
    Friend Function Answering(action As Action, ParamArray replies() As Action(Of Form)) As List(Of String)
        Dim texts As New List(Of String)
        Dim failure As Exception = Nothing
        Dim known As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub(sender, e)
                                   Dim opened As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso Not known.Contains(f))
                                   If opened Is Nothing Then Return
                                   known.Add(opened)
                                   texts.Add(TextOf(opened))
                                   timer.Stop()
                                   Try
                                       replies(texts.Count - 1)(opened)
                                   Catch ex As Exception
                                       failure = If(failure, ex)
                                       opened.DialogResult = DialogResult.Cancel
                                   End Try
                                   timer.Start()
                               End Sub
        timer.Start()
        m_Answering += 1
        Try
            action()
        Finally
            m_Answering -= 1
            timer.Dispose()
        End Try
        If failure IsNot Nothing Then Throw New Exception("A reply failed: " & String.Join(" / ", texts), failure)
        Return texts
    End Function

    ''' <summary>A message box's message, else the window's caption.</summary>
    Private Function TextOf(window As Form) As String
        Dim message As FieldInfo = window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(message Is Nothing, window.Text, CStr(message.GetValue(window)))
    End Function

    Friend ReadOnly Yes As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.Yes
    Friend ReadOnly No As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.No
    Friend ReadOnly OK As Action(Of Form) = Sub(f) f.DialogResult = DialogResult.OK

    ''' <summary>Clicks the content of a grid cell, as the mouse does.</summary>
    Friend Sub ClickCell(grid As DataGridView, row As Integer, column As String)
        grid.Focus()
        grid.CurrentCell = grid.Rows(row).Cells(column)
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellEventArgs(grid.Columns(column).Index, row)})
    End Sub

    ''' <summary>Clicks a button, which takes the focus first, as the mouse does.</summary>
    Friend Sub Press(parent As Control, name As String)
        Dim button As Button = Find(Of Button)(parent, name)
        button.Focus()
        Application.DoEvents()
        button.PerformClick()
    End Sub

    ''' <summary>Lets the grid filter box's timer run.</summary>
    Friend Sub Wait(milliseconds As Integer)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

End Module
