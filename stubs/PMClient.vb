' Stand-in for the host's process-management engine client (TORTERIO.PM.Runtime.ClientInterface).
' The engine is not rebuilt: this keeps the started processes in memory, per database.
Imports TORTERIO.XMLStructure

Namespace PM.Runtime.ClientInterface

    Public Class PMEvent
        Public Property ID As String
        Public Property Bereich As String
        Public Property SubBereich As String
        Public Property Name As String
        Public Property Data As Object
        Public Property UserID As Integer
    End Class

    Public Class PMClient
        Private Shared ReadOnly m_Events As New Dictionary(Of String, List(Of PMEvent))

        ''' <summary>Starts a process, aborting those of the same area, sub-area and name.</summary>
        Public Shared Sub CreateEventAbortExsisting(ds As TORTERIODataSource, bereich As String, subBereich As String, name As String, data As Object, uid As Integer)
            Dim events As List(Of PMEvent) = EventsOf(ds)
            events.RemoveAll(Function(e) e.Bereich = bereich AndAlso e.SubBereich = subBereich AndAlso e.Name = name)
            events.Add(New PMEvent With {.ID = Guid.NewGuid().ToString(), .Bereich = bereich, .SubBereich = subBereich, .Name = name, .Data = data, .UserID = uid})
        End Sub

        ''' <summary>The running processes of an area, sub-area and name, by ID.</summary>
        Public Shared Function GetEvents(ds As TORTERIODataSource, bereich As String, subBereich As String, name As String) As Dictionary(Of String, PMEvent)
            Return EventsOf(ds).Where(Function(e) e.Bereich = bereich AndAlso e.SubBereich = subBereich AndAlso e.Name = name).ToDictionary(Function(e) e.ID)
        End Function

        Private Shared Function EventsOf(ds As TORTERIODataSource) As List(Of PMEvent)
            Dim database As String = ds.Connection.ConnectionString
            If Not m_Events.ContainsKey(database) Then m_Events(database) = New List(Of PMEvent)
            Return m_Events(database)
        End Function
    End Class

End Namespace
