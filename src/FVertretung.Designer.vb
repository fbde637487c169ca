<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FVertretung
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FVertretung))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdPersauswahlVertretung = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbPNR = New System.Windows.Forms.TextBox()
        Me.tbEmail = New System.Windows.Forms.TextBox()
        Me.cmdPersauswahl = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbPNRVertretung = New System.Windows.Forms.TextBox()
        Me.tbIdentVertretung = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dtpVertretVon = New System.Windows.Forms.DateTimePicker()
        Me.dtpVertretBis = New System.Windows.Forms.DateTimePicker()
        Me.tbEmailVertretung = New System.Windows.Forms.TextBox()
        Me.tbIdent = New System.Windows.Forms.TextBox()
        Me.tbVertretungsgrund = New System.Windows.Forms.TextBox()
        Me.cmdVertretungAdd = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dgVertretung = New TORTERIO.ADGV.AdvancedDataGridView()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.chkEMailAnUrspruenglichenEmpfänger = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.DataGridFilterBox1 = New TORTERIO.DataGridFilterBox()
        Me.lbAnzahl = New System.Windows.Forms.Label()
        Me.chkShowAlle = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.dgVertretung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Window
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.70744!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 76.29256!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 481.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmdPersauswahlVertretung, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tbPNR, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tbEmail, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdPersauswahl, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbPNRVertretung, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbIdentVertretung, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpVertretVon, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.dtpVertretBis, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.tbEmailVertretung, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.tbIdent, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.tbVertretungsgrund, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdVertretungAdd, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.dgVertretung, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 4, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.chkEMailAnUrspruenglichenEmpfänger, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 3, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 254.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 51.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1353, 518)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'cmdPersauswahlVertretung
        '
        Me.cmdPersauswahlVertretung.Image = CType(resources.GetObject("cmdPersauswahlVertretung.Image"), System.Drawing.Image)
        Me.cmdPersauswahlVertretung.Location = New System.Drawing.Point(123, 58)
        Me.cmdPersauswahlVertretung.Name = "cmdPersauswahlVertretung"
        Me.cmdPersauswahlVertretung.Size = New System.Drawing.Size(35, 23)
        Me.cmdPersauswahlVertretung.TabIndex = 5
        Me.cmdPersauswahlVertretung.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Personauswahl"
        '
        'tbPNR
        '
        Me.tbPNR.Location = New System.Drawing.Point(243, 8)
        Me.tbPNR.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.tbPNR.Name = "tbPNR"
        Me.tbPNR.ReadOnly = True
        Me.tbPNR.Size = New System.Drawing.Size(86, 20)
        Me.tbPNR.TabIndex = 1
        '
        'tbEmail
        '
        Me.tbEmail.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbEmail.Location = New System.Drawing.Point(874, 8)
        Me.tbEmail.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.tbEmail.Name = "tbEmail"
        Me.tbEmail.ReadOnly = True
        Me.tbEmail.Size = New System.Drawing.Size(476, 20)
        Me.tbEmail.TabIndex = 3
        '
        'cmdPersauswahl
        '
        Me.cmdPersauswahl.Image = CType(resources.GetObject("cmdPersauswahl.Image"), System.Drawing.Image)
        Me.cmdPersauswahl.Location = New System.Drawing.Point(123, 3)
        Me.cmdPersauswahl.Name = "cmdPersauswahl"
        Me.cmdPersauswahl.Size = New System.Drawing.Size(35, 23)
        Me.cmdPersauswahl.TabIndex = 4
        Me.cmdPersauswahl.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 63)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 26)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Personalauswahl Vertertung"
        '
        'tbPNRVertretung
        '
        Me.tbPNRVertretung.Location = New System.Drawing.Point(243, 63)
        Me.tbPNRVertretung.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.tbPNRVertretung.Name = "tbPNRVertretung"
        Me.tbPNRVertretung.ReadOnly = True
        Me.tbPNRVertretung.Size = New System.Drawing.Size(86, 20)
        Me.tbPNRVertretung.TabIndex = 1
        '
        'tbIdentVertretung
        '
        Me.tbIdentVertretung.Location = New System.Drawing.Point(392, 63)
        Me.tbIdentVertretung.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.tbIdentVertretung.Name = "tbIdentVertretung"
        Me.tbIdentVertretung.ReadOnly = True
        Me.tbIdentVertretung.Size = New System.Drawing.Size(303, 20)
        Me.tbIdentVertretung.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 99)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Vertretung Von"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(243, 99)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Vertretung Bis"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 133)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Vertretungsgrund"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 5)
        Me.Panel1.Location = New System.Drawing.Point(3, 38)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1347, 3)
        Me.Panel1.TabIndex = 6
        '
        'dtpVertretVon
        '
        Me.dtpVertretVon.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVertretVon.Location = New System.Drawing.Point(123, 96)
        Me.dtpVertretVon.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.dtpVertretVon.Name = "dtpVertretVon"
        Me.dtpVertretVon.Size = New System.Drawing.Size(98, 20)
        Me.dtpVertretVon.TabIndex = 7
        '
        'dtpVertretBis
        '
        Me.dtpVertretBis.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVertretBis.Location = New System.Drawing.Point(392, 96)
        Me.dtpVertretBis.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.dtpVertretBis.Name = "dtpVertretBis"
        Me.dtpVertretBis.Size = New System.Drawing.Size(114, 20)
        Me.dtpVertretBis.TabIndex = 7
        '
        'tbEmailVertretung
        '
        Me.tbEmailVertretung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbEmailVertretung.Location = New System.Drawing.Point(874, 63)
        Me.tbEmailVertretung.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.tbEmailVertretung.Name = "tbEmailVertretung"
        Me.tbEmailVertretung.ReadOnly = True
        Me.tbEmailVertretung.Size = New System.Drawing.Size(476, 20)
        Me.tbEmailVertretung.TabIndex = 3
        '
        'tbIdent
        '
        Me.tbIdent.Location = New System.Drawing.Point(392, 8)
        Me.tbIdent.Margin = New System.Windows.Forms.Padding(3, 8, 3, 3)
        Me.tbIdent.Name = "tbIdent"
        Me.tbIdent.ReadOnly = True
        Me.tbIdent.Size = New System.Drawing.Size(303, 20)
        Me.tbIdent.TabIndex = 2
        '
        'tbVertretungsgrund
        '
        Me.tbVertretungsgrund.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.tbVertretungsgrund, 3)
        Me.tbVertretungsgrund.Location = New System.Drawing.Point(123, 128)
        Me.tbVertretungsgrund.MaxLength = 500
        Me.tbVertretungsgrund.Name = "tbVertretungsgrund"
        Me.tbVertretungsgrund.Size = New System.Drawing.Size(745, 20)
        Me.tbVertretungsgrund.TabIndex = 8
        '
        'cmdVertretungAdd
        '
        Me.cmdVertretungAdd.Image = CType(resources.GetObject("cmdVertretungAdd.Image"), System.Drawing.Image)
        Me.cmdVertretungAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVertretungAdd.Location = New System.Drawing.Point(874, 128)
        Me.cmdVertretungAdd.Name = "cmdVertretungAdd"
        Me.cmdVertretungAdd.Size = New System.Drawing.Size(136, 23)
        Me.cmdVertretungAdd.TabIndex = 9
        Me.cmdVertretungAdd.Text = "Vertretung hinzufügen"
        Me.cmdVertretungAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVertretungAdd.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel2, 5)
        Me.Panel2.Location = New System.Drawing.Point(3, 163)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1347, 3)
        Me.Panel2.TabIndex = 6
        '
        'dgVertretung
        '
        Me.dgVertretung.AllowUserToAddRows = False
        Me.dgVertretung.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Cornsilk
        Me.dgVertretung.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgVertretung.BackgroundColor = System.Drawing.Color.White
        Me.dgVertretung.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(151, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgVertretung.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel1.SetColumnSpan(Me.dgVertretung, 5)
        Me.dgVertretung.DefaultCellBehavior = TORTERIO.ADGV.ADGVColumnHeaderCellBehavior.[Default]
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgVertretung.DefaultDateTimeGrouping = TORTERIO.ADGV.ADGVFilterMenuDateTimeGrouping.Day
        Me.dgVertretung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgVertretung.EnableHeadersVisualStyles = False
        Me.dgVertretung.Location = New System.Drawing.Point(0, 213)
        Me.dgVertretung.Margin = New System.Windows.Forms.Padding(0)
        Me.dgVertretung.MultiSelect = False
        Me.dgVertretung.Name = "dgVertretung"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgVertretung.RowHeadersWidth = 25
        Me.dgVertretung.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgVertretung.ShowEditingIcon = False
        Me.dgVertretung.Size = New System.Drawing.Size(1353, 254)
        Me.dgVertretung.TabIndex = 23
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdClose)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdSave)
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(1071, 467)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(282, 30)
        Me.FlowLayoutPanel2.TabIndex = 31
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Image = CType(resources.GetObject("cmdClose.Image"), System.Drawing.Image)
        Me.cmdClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClose.Location = New System.Drawing.Point(203, 3)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(76, 23)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Enabled = False
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(113, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(84, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'chkEMailAnUrspruenglichenEmpfänger
        '
        Me.chkEMailAnUrspruenglichenEmpfänger.AutoSize = True
        Me.chkEMailAnUrspruenglichenEmpfänger.Location = New System.Drawing.Point(874, 97)
        Me.chkEMailAnUrspruenglichenEmpfänger.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.chkEMailAnUrspruenglichenEmpfänger.Name = "chkEMailAnUrspruenglichenEmpfänger"
        Me.chkEMailAnUrspruenglichenEmpfänger.Size = New System.Drawing.Size(278, 17)
        Me.chkEMailAnUrspruenglichenEmpfänger.TabIndex = 32
        Me.chkEMailAnUrspruenglichenEmpfänger.Text = "Email auch an den ursprünglichen Empfänger senden"
        Me.chkEMailAnUrspruenglichenEmpfänger.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.FlowLayoutPanel1, 2)
        Me.FlowLayoutPanel1.Controls.Add(Me.DataGridFilterBox1)
        Me.FlowLayoutPanel1.Controls.Add(Me.lbAnzahl)
        Me.FlowLayoutPanel1.Controls.Add(Me.chkShowAlle)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(389, 180)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(964, 33)
        Me.FlowLayoutPanel1.TabIndex = 25
        '
        'DataGridFilterBox1
        '
        Me.DataGridFilterBox1.Datagrid = Me.dgVertretung
        Me.DataGridFilterBox1.ExcludeColumns = New String(-1) {}
        Me.DataGridFilterBox1.FilterDelay = 250
        Me.DataGridFilterBox1.FilterLabel = Me.lbAnzahl
        Me.DataGridFilterBox1.FilterPrefix = Nothing
        Me.DataGridFilterBox1.FilterPrefixOr = False
        Me.DataGridFilterBox1.Location = New System.Drawing.Point(764, 3)
        Me.DataGridFilterBox1.ManualFilter = Nothing
        Me.DataGridFilterBox1.ManualFilterOr = False
        Me.DataGridFilterBox1.MinimumSize = New System.Drawing.Size(0, 22)
        Me.DataGridFilterBox1.Name = "DataGridFilterBox1"
        Me.DataGridFilterBox1.SetFiltertext = "Suchtext hier eingeben..."
        Me.DataGridFilterBox1.Size = New System.Drawing.Size(197, 22)
        Me.DataGridFilterBox1.TabIndex = 24
        '
        'lbAnzahl
        '
        Me.lbAnzahl.AutoSize = True
        Me.lbAnzahl.Location = New System.Drawing.Point(642, 8)
        Me.lbAnzahl.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.lbAnzahl.Name = "lbAnzahl"
        Me.lbAnzahl.Size = New System.Drawing.Size(116, 13)
        Me.lbAnzahl.TabIndex = 25
        Me.lbAnzahl.Text = "keine Daten gefunden!"
        '
        'chkShowAlle
        '
        Me.chkShowAlle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowAlle.AutoSize = True
        Me.chkShowAlle.Location = New System.Drawing.Point(345, 7)
        Me.chkShowAlle.Margin = New System.Windows.Forms.Padding(3, 7, 25, 3)
        Me.chkShowAlle.Name = "chkShowAlle"
        Me.chkShowAlle.Size = New System.Drawing.Size(269, 17)
        Me.chkShowAlle.TabIndex = 33
        Me.chkShowAlle.Text = "Alle anzeigen (auch inaktiv und nicht im Zeitfenster)"
        Me.chkShowAlle.UseVisualStyleBackColor = True
        '
        'FVertretung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1353, 518)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "FVertretung"
        Me.Text = "Verwaltung Emailvertretung"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.dgVertretung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents cmdPersauswahlVertretung As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents tbPNR As TextBox
    Friend WithEvents tbIdent As TextBox
    Friend WithEvents tbEmail As TextBox
    Friend WithEvents cmdPersauswahl As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents tbPNRVertretung As TextBox
    Friend WithEvents tbIdentVertretung As TextBox
    Friend WithEvents tbEmailVertretung As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents dtpVertretVon As DateTimePicker
    Friend WithEvents dtpVertretBis As DateTimePicker
    Friend WithEvents tbVertretungsgrund As TextBox
    Friend WithEvents cmdVertretungAdd As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents dgVertretung As TORTERIO.ADGV.AdvancedDataGridView
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents DataGridFilterBox1 As TORTERIO.DataGridFilterBox
    Friend WithEvents lbAnzahl As Label
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents cmdClose As Button
    Friend WithEvents cmdSave As Button
    Friend WithEvents chkEMailAnUrspruenglichenEmpfänger As CheckBox
    Friend WithEvents chkShowAlle As System.Windows.Forms.CheckBox
End Class
