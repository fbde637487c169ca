Imports GarlaRenHost
Imports TORTERIO.BLL.DRARALIO
Imports TORTERIO.PlugInLib

Public Class PlugInTests

    Private Const Mails As String =
        "INSERT INTO T_PM_EVROOT VALUES ('WF1','Brandschutz','Pruefung','7'),('WF2','Aufzugsmanagement','wartung','3'),('WF3','Vertrag','Kuendigung','K-55');" &
        "INSERT INTO T_BRANDSCHUTZ VALUES (7,'L-0007'); INSERT INTO T_AUFZUG VALUES (3,'L-0300');" &
        "INSERT INTO T_PM_EMAIL (ID,WFID,EventID,SendMail,IgnoreMail,EMailTO,Subject,CRDATE,SendDate) VALUES " &
        "(1,'WF3',1,0,0,'a@example.org','offen',datetime('now','localtime','-5 days'),NULL)," &
        "(2,'WF1',2,1,0,'b@example.org','zu senden',datetime('now','localtime','-4 days'),NULL)," &
        "(3,'WF2',3,1,0,'c@example.org','gesendet',datetime('now','localtime','-3 days'),datetime('now','localtime','-1 days'))," &
        "(4,'WF3',4,0,1,'d@example.org','ignoriert',datetime('now','localtime','-2 days'),NULL)," &
        "(5,'WF3',5,1,1,'e@example.org','beides',datetime('now','localtime','-1 days'),NULL)," &
        "(6,'WF3',6,0,0,'f@example.org','alt',datetime('now','localtime','-800 days'),NULL);" &
        "INSERT INTO T_PM_EMAIL_PARAM VALUES (2,'name','Gebaeude A'),(2,'name','Gebaeude A'),(2,'beschreibung',' Pruefung'),(1,'name','&nbsp;');"

    <Fact>
    Public Sub Opens_with_the_read_right_and_lists_the_mails_else_shows_no_rights()
        NewDatabase(Mails)
        Dim container As Form = ShowPlugIn()
        Dim plugIn As GarlaRen.RKVViewMailPlugin = container.Controls.OfType(Of GarlaRen.RKVViewMailPlugin).Single()
        Assert.Equal("Prozessmanagement", Find(Of Panel)(plugIn, "panTop").Controls.OfType(Of ucHeader).Single().Title)
        Assert.Equal({1L}, Column(Of Long)(Grid(container), "ID"))
        Assert.False(Find(Of Label)(plugIn, "lblMailNotSent").Visible)
        Assert.Equal(Color.LightCoral, Find(Of Button)(plugIn, "cmdCreateWorkflow").BackColor)
        Find(Of CheckBox)(plugIn, "chkShowSended").Checked = True
        Assert.Equal({1L, 2L, 3L}, Column(Of Long)(Grid(container), "ID"))
        Assert.True(Find(Of Label)(plugIn, "lblMailNotSent").Visible)
        container.Close()

        DRARALIOSecurityProvider.GrantedRights.Remove("ProcessMail")
        container = Host.CreateContainer()
        Assert.Equal({"Keine Rechte"}, Answering(Sub() container.Show(), OK))
        plugIn = container.Controls.OfType(Of GarlaRen.RKVViewMailPlugin).Single()
        Assert.False(plugIn.Enabled)
        Assert.Empty(plugIn.Controls)
        container.Close()
    End Sub

End Class
