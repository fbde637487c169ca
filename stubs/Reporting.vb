' Stand-in for the host's report windows. The report renderer is not rebuilt: the window holds the
' members the plug-in sets and shows no report.
Imports System.Data.Common

Namespace Reporting

    Public Enum ReportWindowStyle
        SelfResizeable
    End Enum

    Public Enum EnumReportAusgabe
        Standard
    End Enum

    Public Class UpdateReportDataSetEventArgs
        Inherits EventArgs

        Public Property ReportName As String
        Public Property Data As DataTable
        Public Property UpdatedData As DataTable
    End Class

    Public Class FReports
        Inherits Form

        Public Enum FilterScope
            Selection
        End Enum

        Public ReadOnly Property ID As Guid = Guid.NewGuid()
        Public Property Filter As FilterScope
        Public Property ObjectList As String()
        Public Property SelectedObjects As String
        Public ReadOnly Property SQLParameters As New Dictionary(Of String, String)

        Public Event ArrangeReportWindows As EventHandler
        Public Event MinimizeReportWindows As EventHandler
        Public Event RestoreReportWindows As EventHandler
        Public Event UpdateReportDataSetEvent(sender As Object, e As UpdateReportDataSetEventArgs)

        Public Sub New(reportsPath As String, reportGroup As String, objectList As String(), connection As DbConnection, selectedObjects As String,
                       userName As String, style As ReportWindowStyle, ausgabe As EnumReportAusgabe)
            Me.ObjectList = objectList
            Me.SelectedObjects = selectedObjects
            Text = reportGroup
        End Sub
    End Class

End Namespace
