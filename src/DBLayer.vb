' Builds and runs the SQL behind the mail overview and the mail substitution records, working
' through a TORTERIODataSource. SelectMails reads email rows together with their event,
' fire-protection or elevator record and their name and description parameters. SelectParams and
' SelectTemplate read the details of a single mail by its ID. The substitution methods list,
' update, insert and delete rows in T_PM_EMAIL_SUBSTITUTE. Both update and insert first call
' KontrolleGueltigeEintraege, and they write only when it finds no overlapping active period.
Imports TORTERIO
Imports TORTERIO.BLL
Imports TORTERIO.XMLStructure
Imports System.Security

Public Class DBLayer

  Friend Shared Function SelectMails(ByVal ds As TORTERIODataSource, ByVal showIgnored As Boolean, ByVal showSended As Boolean, ByVal showOpen As Boolean,
                                     Optional ByVal fromDate As Date? = Nothing, Optional ByVal toDate As Date? = Nothing, Optional filterDate As Boolean = False) As DataTable
    Dim strSql As String = "SELECT Mail.ID,Mail.SendMail,Mail.IgnoreMail,EV.Bereich,EV.SubBereich," & vbCrLf
    ' If neither join found a row, the event's sender ID is shown. Otherwise the two IDs are
    ' concatenated with isnull, so the join that did not match adds an empty string. Only one join
    ' can match, because each one requires a different Bereich.
    strSql += "case when brand.auto_id is null and afz.auto_id is null then EV.EventSenderId else isnull(brand.liegid,'') + isnull(afz.lieg_id,'') end as [Rkv-Id / Id], " & vbCrLf
    strSql += "Replace(isnull(PA_NAME.Value,'') + isnull(PA_BESCHR.Value,''),'&nbsp;',' ') as Beschreibung,"
    strSql += "Mail.EMailTO,Mail.EMailCC,Mail.EMailBCC," & vbCrLf
    ' Sendestatus is 'Nicht gesendet' only for mails that are marked for sending but have no send
    ' date. For every other row it is NULL.
    strSql += "Mail.Subject,CRDATE as ErstelltAm,Mail.sendDate as GesendetAm, ignoreDate as IgnoriertAm, case when Mail.SendMail='True' and Mail.sendDate IS NULL then 'Nicht gesendet' else NULL end as Sendestatus, ErrorMessage as Fehler" & vbCrLf
    strSql += "FROM T_PM_EMAIL AS Mail" & vbCrLf
    strSql += "LEFT JOIN T_PM_EVROOT AS EV ON MAIL.WFID = EV.WFID" & vbCrLf
    strSql += "LEFT JOIN T_BRANDSCHUTZ AS BRAND on ev.Bereich='Brandschutz' and EV.EventSenderId=convert(varchar(10),Brand.Auto_Id)" & vbCrLf
    strSql += "LEFT JOIN T_AUFZUG AS AFZ on ev.Bereich='Aufzugsmanagement' and ev.subbereich<>'aufzugmaengel' and EV.EventSenderId=convert(varchar(10),afz.Auto_Id) " & vbCrLf
    ' DISTINCT collapses identical parameter rows so each mail appears once. Names that are only
    ' '&nbsp;' are dropped.
    strSql += "LEFT JOIN (SELECT DISTINCT EMailRowId,NAme,Value FROM T_PM_EMAIL_PARAM WHERE name='name' and value<>'&nbsp;') AS PA_NAME ON Mail.Id=PA_NAME.EMailRowId and PA_NAME.Name='name'" & vbCrLf
    strSql += "LEFT JOIN (SELECT DISTINCT EMailRowId,NAme,Value FROM T_PM_EMAIL_PARAM WHERE name='beschreibung') AS PA_BESCHR ON Mail.Id=PA_BESCHR.EMailRowId and PA_BESCHR.Name='beschreibung'" & vbCrLf
    strSql += "WHERE 1=1" & vbCrLf

    ' Tracing the filter flags: with both showIgnored and showSended False, the query keeps mails
    ' where IgnoreMail=0 AND SendMail=0. With only showIgnored True, it keeps SendMail=0. With
    ' only showSended True, it keeps IgnoreMail=0. With both True, no status filter is added here.
    If showIgnored = False Or showSended = False Then
      strSql &= "AND (" & IIf(showIgnored, "", "Mail.IgnoreMail=0") & IIf(showIgnored = True Or showSended = True, "", " AND ") & IIf(showSended, "", "Mail.SendMail=0") & ")" & vbCrLf
      If showOpen = False Then strSql &= "AND (Mail.IgnoreMail<>0 OR Mail.SendMail<>0)" & vbCrLf
    ElseIf showOpen = False Then
      strSql &= "AND (Mail.IgnoreMail<>0 OR Mail.SendMail<>0)" & vbCrLf
    End If

    ' Both date bounds are inclusive. They apply only when filterDate is True, and a bound that
    ' has no value is skipped.
    If filterDate Then

      If fromDate.HasValue Then
        strSql &= $"AND CRDATE >= dbo.FromX14Date('{FMCommon.ToX14DateNulled(fromDate.Value)}')" & vbCrLf
      End If

      If toDate.HasValue Then
        strSql &= $"AND CRDATE <= dbo.FromX14Date('{FMCommon.ToX14DateNulled(toDate.Value)}')" & vbCrLf
      End If

    End If

    ' Sorting uses only the calendar day of CRDATE, so mails created on the same day are ordered
    ' by eventid rather than by time.
    strSql &= "ORDER BY year(Mail.crdate),month(Mail.crdate),day(Mail.crdate),Mail.eventid"

    Return ds.RunQuery(strSql)

  End Function

  Friend Shared Function SelectParams(ByVal ds As TORTERIODataSource, ByVal id As Integer) As DataTable
    Dim strSql As String = "SELECT NAME,VALUE FROM T_PM_EMAIL_PARAM WHERE EMailRowId=" & id
    Return ds.RunQuery(strSql)
  End Function

  Friend Shared Function SelectTemplate(ByVal ds As TORTERIODataSource, ByVal id As Integer) As String
    Dim Template As String
    Dim query As String = "SELECT Template FROM T_PM_EMAIL WHERE ID=" & id
    ' A database NULL template is returned as an empty string.
    If Not IsDBNull(ds.GetValue(query)) Then
      Template = ds.GetValue(query).ToString
    Else
      Template = ""
    End If
    Return Template
  End Function

  Public Shared Function GetEmailVertretungsdaten(ByVal ds As TORTERIODataSource, ShowAlle As Boolean) As DataTable
    Dim strSql As String = "select subs.*,rtrim(persFrom.IDENT) as IDENTFrom,rtrim(persVert.IDENT) as IDENTVertretung" & vbCrLf
    strSql &= "from T_PM_EMAIL_SUBSTITUTE as  subs" & vbCrLf
    strSql &= "left join T_FMS_Person persFrom on persFrom.PNR = subs.PNRFrom" & vbCrLf
    strSql &= "left join T_FMS_Person persVert on persvert.PNR = subs.PNRVertretung" & vbCrLf
    strSql &= "where 1=1"
    ' Unless every record is requested, only active rows are returned whose date-only range
    ' includes today.
    If ShowAlle = False Then
      strSql &= "and (inaktiv=0 or inaktiv is null)" & vbCrLf
      strSql &= "and convert(date,subs.datefrom,103) <= convert(date,getdate(),103) and convert(date,subs.DateTo,103) >= convert(date,getdate(),103)" & vbCrLf

    End If
    Return ds.RunQuery(strSql)
  End Function

  Public Shared Function UpdateEmailVertretung(ByVal ds As TORTERIODataSource, dr As DataRow) As Boolean
    Try
      ' The row's own AutoUID is excluded from the check, so an edited record does not clash with
      ' its stored version.
      If KontrolleGueltigeEintraege(ds, dr("PNRVertretung"), dr("Datefrom"), dr("DateTo"), dr("AutoUID").ToString) = True Then
        Dim myIMngr As New BLL.InsertUpateManager(ds, "T_PM_EMAIL_SUBSTITUTE")
        myIMngr.AddDataParameter("DateFrom", dr("DateFrom"))
        myIMngr.AddDataParameter("DateTo", dr("DateTo"))
        myIMngr.AddDataParameter("GrundVertretung", dr("GrundVertretung"))
        myIMngr.AddDataParameter("Inaktiv", dr("Inaktiv"))
        myIMngr.AddDataParameter("EmailSendToUrsprungEMail", dr("EmailSendToUrsprungEmail"))
        ' An update writes only the period, reason and flags plus the change user and time.
        ' PNRFrom and the email addresses stay as they are.
        myIMngr.AddDataParameter("ChUID", DRARALIOSecurityProvider.CurrentUser.ID)
        myIMngr.AddDataParameter("ChDAT", Now)
        myIMngr.AddWhereParameter("autoUID", dr("autouid"))
        myIMngr.PerformUpdate()
        Return True
      Else
        Return False
      End If

    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Update der Vertretung " & vbCrLf & ex.Message, ex)
      Return False
    End Try
  End Function

  Public Shared Function InsertEmailVertretung(ByVal ds As TORTERIODataSource, PNRFrom As String, EmailFrom As String, PNRVertretung As String,
                                   EmailVertretung As String, Datefrom As Date, DateTo As Date, GrundVertretung As String, Inaktiv As Boolean, EmailSendToUrsprungEmail As Boolean) As Boolean
    Try
      ' Trailing semicolons are stripped from the person numbers before the check and before
      ' storing. An empty exclusion ID means every existing row is compared.
      If KontrolleGueltigeEintraege(ds, PNRVertretung.TrimEnd(";"), Datefrom, DateTo, "") = True Then
        Dim myIMngr As New BLL.InsertUpateManager(ds, "T_PM_EMAIL_SUBSTITUTE")
        myIMngr.AddDataParameter("PNRFrom", PNRFrom.TrimEnd(";"))
        myIMngr.AddDataParameter("EmailFrom", EmailFrom)
        myIMngr.AddDataParameter("PNRVertretung", PNRVertretung.TrimEnd(";"))
        myIMngr.AddDataParameter("EmailVertretung", EmailVertretung)
        myIMngr.AddDataParameter("DateFrom", Datefrom)
        myIMngr.AddDataParameter("DateTo", DateTo)
        myIMngr.AddDataParameter("GrundVertretung", GrundVertretung)
        myIMngr.AddDataParameter("Inaktiv", Inaktiv)
        myIMngr.AddDataParameter("EmailSendToUrsprungEMail", EmailSendToUrsprungEmail)
        myIMngr.AddDataParameter("CRUID", DRARALIOSecurityProvider.CurrentUser.ID)
        myIMngr.AddDataParameter("CRDAT", Now)
        myIMngr.PerformInsert()
        Return True
      Else
        Return False
      End If


    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Speichern der Vertretung " & vbCrLf & ex.Message, ex)
      Return False
    End Try
  End Function

  Public Shared Function DeleteEmailVertretung(ByVal ds As TORTERIODataSource, AutoUID As String) As Boolean
    Try
      ' Single quotes are doubled inside the literal. The method returns True whenever the
      ' statement raises no error, even if no row matched.
      Dim sqlDelete As String = "delete from T_PM_EMAIL_SUBSTITUTE where autoUID='" & Replace(AutoUID, "'", "''") & "'"
      ds.ExcecuteNonQuery(sqlDelete)
      Return True
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler beim Löschen der Vertretung " & vbCrLf & ex.Message, ex)
      Return False
    End Try
  End Function

  Public Shared Function KontrolleGueltigeEintraege(ByVal ds As TORTERIODataSource, PNRVertretung As String,
                               Datefrom As Date, DateTo As Date, AutoUIDAusschluss As String) As Boolean
    Try
      ' The start must be strictly earlier than the end. Equal dates return False without showing
      ' a message.
      If Datefrom < DateTo Then
        Dim Strwhere As String = "select * from t_pm_email_substitute where (inaktiv is null or inaktiv = 0) " & vbCrLf
        ' The check looks for existing active rows whose PNRFrom equals the given substitute's
        ' number.
        Strwhere += "and pnrfrom='" & Replace(PNRVertretung, "'", "''") & "' " & vbCrLf
        If AutoUIDAusschluss <> String.Empty Then Strwhere += "and autouid <> '" & Replace(AutoUIDAusschluss, "'", "''") & "' "
        ' Two periods conflict unless the new one starts after the existing end or ends before the
        ' existing start, comparing dates only. For example, an existing period of 01.03–10.03 and
        ' a new one of 10.03–15.03: the new start (10.03) is not after 10.03, and the new end
        ' (15.03) is not before 01.03. The rows therefore overlap and the new period is rejected,
        ' so end dates count inclusively.
        Strwhere += "and not (convert(date,'" & Datefrom.ToString("dd/MM/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "',103) > convert(date,dateto,103) or  convert(date,'" &
                 DateTo.ToString("dd/MM/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "',103) < convert(date,datefrom,103))" & vbCrLf
        If ds.RunQuery(Strwhere).Rows.Count = 0 Then
          Return True
        Else
          ' A conflict is reported to the user from here, and the caller only receives False.
          MsgBox("Kein gültiger Datensatz(Datumsbereich)", MsgBoxStyle.Information)
          Return False
        End If
      Else
        Return False
      End If
    Catch ex As Exception
      LogHandler.ShowError(GetType(DBLayer), "Fehler bei der Überprüfung der Datumseinträge " & vbCrLf & ex.Message, ex)
      Return False
    End Try
  End Function


End Class
