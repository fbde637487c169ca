' Stand-in for the host's TORTERIO.PlugInLib: the base class a plug-in derives from, its
' attributes, the header control and the plug-in manager's paths. The host program is not rebuilt.
Namespace PlugInLib

    ''' <summary>A plug-in's user control; the host sets the container form and its menu.</summary>
    Public MustInherit Class AbstractPlugInUC
        Inherits UserControl

        Public Property ContainerForm As Form
        Public Property ContainerFormMenu As MenuStrip
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public Class PlugInInfoAttribute
        Inherits Attribute

        Public Sub New(name As String, ParamArray options() As Object)
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Class)>
    Public Class SecurityInfoAttribute
        Inherits Attribute

        Public Sub New(policyName As String)
        End Sub
    End Class

    ''' <summary>A plug-in's title bar, with a reports button that raises ReportClicked.</summary>
    Public Class ucHeader
        Inherits UserControl

        Private ReadOnly lblTitle As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft,
                                                     .Font = New Font("Arial", 14.0!, FontStyle.Bold)}
        Private ReadOnly cmdReports As New Button With {.Dock = DockStyle.Right, .Text = "Berichte", .Width = 90}

        Public Event ReportClicked As EventHandler

        Public Sub New()
            Controls.Add(lblTitle)
            Controls.Add(cmdReports)
            AddHandler cmdReports.Click, Sub(sender, e) RaiseEvent ReportClicked(Me, e)
        End Sub

        Public Property Title As String
            Get
                Return lblTitle.Text
            End Get
            Set(value As String)
                lblTitle.Text = value
            End Set
        End Property

        Public Property ShowReports As Boolean
            Get
                Return cmdReports.Visible
            End Get
            Set(value As Boolean)
                cmdReports.Visible = value
            End Set
        End Property

        Public Property ShowHelp As Boolean
    End Class

    Public Class PlugInManager
        Public Shared Property ReportsPath As String = ""
    End Class

End Namespace
