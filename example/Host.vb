' The host program's part, as the host does it and no more: a German culture, the database given on
' the command line (created from schema.sql when new) registered as the plug-in's data source, a
' signed-in user with the ProcessMail right, and a container form with a menu strip holding the plug-in.
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.XMLStructure

Public Module Host

    <STAThread>
    Public Sub Main(args As String())
        Application.EnableVisualStyles()
        OpenDatabase(args(0))
        SignIn()
        Application.Run(CreateContainer())
    End Sub

    ''' <summary>Opens the SQLite file, creating it from schema.sql when it is new, and registers it.</summary>
    Public Function OpenDatabase(fileName As String) As TORTERIODataSource
        ' The host is German.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("de-DE")
        Dim isNew As Boolean = Not File.Exists(fileName)
        Dim ds As New TORTERIODataSource(fileName)
        If isNew Then ds.ExcecuteNonQuery(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql")))
        XMLProject.ActiveProject.DataSources("DRARALIO_SQLServer") = ds
        Return ds
    End Function

    Public Sub SignIn()
        DRARALIOSecurityProvider.CurrentUser = New DRARALIOUser With {.ID = 1, .Name = Environment.UserName}
        DRARALIOSecurityProvider.GrantedRights.Add("ProcessMail")
    End Sub

    Public Function CreateContainer() As Form
        Dim container As New Form With {.Text = "Prozessmanagement", .Size = New Size(1100, 650)}
        Dim menu As New MenuStrip
        Dim plugIn As New GarlaRen.RKVViewMailPlugin With {.Dock = DockStyle.Fill, .ContainerForm = container, .ContainerFormMenu = menu}
        container.Controls.Add(plugIn)
        container.Controls.Add(menu)
        container.MainMenuStrip = menu
        Return container
    End Function

End Module
