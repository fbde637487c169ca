<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RKVViewMailPlugin
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RKVViewMailPlugin))
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.panTop = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.panMail = New System.Windows.Forms.Panel()
        Me.bDateFilter = New System.Windows.Forms.Button()
        Me.lblMailNotSent = New System.Windows.Forms.Label()
        Me.cmdAutoSend = New System.Windows.Forms.Button()
        Me.chkShowOpen = New System.Windows.Forms.CheckBox()
        Me.cmdSaveColWidths = New System.Windows.Forms.Button()
        Me.splMain = New System.Windows.Forms.SplitContainer()
        Me.cmdVertretung = New System.Windows.Forms.Button()
        Me.dvMail = New TORTERIO.DataVisualizer()
        Me.dgParams = New TORTERIO.TORTERIO_DataGridView()
        Me.colName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdConfigParamFields = New System.Windows.Forms.Button()
        Me.chkShowSended = New System.Windows.Forms.CheckBox()
        Me.chkShowIgnored = New System.Windows.Forms.CheckBox()
        Me.cmdCreateWorkflow = New System.Windows.Forms.Button()
        Me.cmdReload = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.panMain = New System.Windows.Forms.Panel()
        Me.panMail.SuspendLayout()
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splMain.Panel1.SuspendLayout()
        Me.splMain.Panel2.SuspendLayout()
        Me.splMain.SuspendLayout()
        CType(Me.dgParams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'panTop
        '
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(0, 0)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(1045, 60)
        Me.panTop.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = Global.TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.Panel1.Location = New System.Drawing.Point(3, 66)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1038, 2)
        Me.Panel1.TabIndex = 133
        '
        'panMail
        '
        Me.panMail.Controls.Add(Me.bDateFilter)
        Me.panMail.Controls.Add(Me.lblMailNotSent)
        Me.panMail.Controls.Add(Me.cmdAutoSend)
        Me.panMail.Controls.Add(Me.chkShowOpen)
        Me.panMail.Controls.Add(Me.cmdSaveColWidths)
        Me.panMail.Controls.Add(Me.splMain)
        Me.panMail.Controls.Add(Me.cmdConfigParamFields)
        Me.panMail.Controls.Add(Me.chkShowSended)
        Me.panMail.Controls.Add(Me.chkShowIgnored)
        Me.panMail.Controls.Add(Me.cmdCreateWorkflow)
        Me.panMail.Controls.Add(Me.cmdReload)
        Me.panMail.Controls.Add(Me.cmdSave)
        Me.panMail.Controls.Add(Me.cmdCancel)
        Me.panMail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMail.Location = New System.Drawing.Point(0, 0)
        Me.panMail.Name = "panMail"
        Me.panMail.Size = New System.Drawing.Size(1038, 444)
        Me.panMail.TabIndex = 135
        '
        'bDateFilter
        '
        Me.bDateFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDateFilter.Image = Global.GarlaRen.My.Resources.Resources.DateRange
        Me.bDateFilter.Location = New System.Drawing.Point(643, 1)
        Me.bDateFilter.Name = "bDateFilter"
        Me.bDateFilter.Size = New System.Drawing.Size(30, 23)
        Me.bDateFilter.TabIndex = 10
        Me.bDateFilter.UseVisualStyleBackColor = True
        '
        'lblMailNotSent
        '
        Me.lblMailNotSent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMailNotSent.AutoSize = True
        Me.lblMailNotSent.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMailNotSent.ForeColor = System.Drawing.Color.Red
        Me.lblMailNotSent.Location = New System.Drawing.Point(523, 415)
        Me.lblMailNotSent.Name = "lblMailNotSent"
        Me.lblMailNotSent.Size = New System.Drawing.Size(350, 17)
        Me.lblMailNotSent.TabIndex = 9
        Me.lblMailNotSent.Text = "Ein oder mehrere Mails wurden nicht gesendet."
        Me.lblMailNotSent.Visible = False
        '
        'cmdAutoSend
        '
        Me.cmdAutoSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAutoSend.Location = New System.Drawing.Point(481, 1)
        Me.cmdAutoSend.Name = "cmdAutoSend"
        Me.cmdAutoSend.Size = New System.Drawing.Size(158, 23)
        Me.cmdAutoSend.TabIndex = 8
        Me.cmdAutoSend.Text = "Automatisches Senden"
        Me.cmdAutoSend.UseVisualStyleBackColor = True
        '
        'chkShowOpen
        '
        Me.chkShowOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowOpen.AutoSize = True
        Me.chkShowOpen.Checked = True
        Me.chkShowOpen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowOpen.Location = New System.Drawing.Point(679, 5)
        Me.chkShowOpen.Name = "chkShowOpen"
        Me.chkShowOpen.Size = New System.Drawing.Size(104, 17)
        Me.chkShowOpen.TabIndex = 7
        Me.chkShowOpen.Text = "Offene anzeigen"
        Me.chkShowOpen.UseVisualStyleBackColor = True
        '
        'cmdSaveColWidths
        '
        Me.cmdSaveColWidths.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveColWidths.Location = New System.Drawing.Point(127, 412)
        Me.cmdSaveColWidths.Name = "cmdSaveColWidths"
        Me.cmdSaveColWidths.Size = New System.Drawing.Size(156, 23)
        Me.cmdSaveColWidths.TabIndex = 6
        Me.cmdSaveColWidths.Text = "Spaltenbreiten speichern"
        Me.cmdSaveColWidths.UseVisualStyleBackColor = True
        '
        'splMain
        '
        Me.splMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splMain.Location = New System.Drawing.Point(3, 30)
        Me.splMain.Name = "splMain"
        '
        'splMain.Panel1
        '
        Me.splMain.Panel1.Controls.Add(Me.cmdVertretung)
        Me.splMain.Panel1.Controls.Add(Me.dvMail)
        '
        'splMain.Panel2
        '
        Me.splMain.Panel2.Controls.Add(Me.dgParams)
        Me.splMain.Size = New System.Drawing.Size(1032, 376)
        Me.splMain.SplitterDistance = 723
        Me.splMain.TabIndex = 5
        '
        'cmdVertretung
        '
        Me.cmdVertretung.Location = New System.Drawing.Point(205, 3)
        Me.cmdVertretung.Name = "cmdVertretung"
        Me.cmdVertretung.Size = New System.Drawing.Size(142, 23)
        Me.cmdVertretung.TabIndex = 1
        Me.cmdVertretung.Text = "Verwaltung Vertretung"
        Me.cmdVertretung.UseVisualStyleBackColor = True
        '
        'dvMail
        '
        Me.dvMail.DataSource = Nothing
        Me.dvMail.DefaultCategoryName = "Themenfelder"
        Me.dvMail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dvMail.IsReadOnly = True
        Me.dvMail.Location = New System.Drawing.Point(0, 0)
        Me.dvMail.Name = "dvMail"
        Me.dvMail.NewColumnVisibility = False
        Me.dvMail.ShowEmptyColumns = True
        Me.dvMail.Size = New System.Drawing.Size(723, 376)
        Me.dvMail.TabIndex = 0
        Me.dvMail.ValueColumns = CType(resources.GetObject("dvMail.ValueColumns"), System.Collections.Generic.HashSet(Of String))
        '
        'dgParams
        '
        Me.dgParams.AllowUserToAddRows = False
        Me.dgParams.AllowUserToDeleteRows = False
        Me.dgParams.BackgroundColor = System.Drawing.Color.White
        Me.dgParams.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgParams.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgParams.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.dgParams.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgParams.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colName, Me.colValue})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle14.ForeColor = Global.TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.TextColor
        DataGridViewCellStyle14.SelectionBackColor = Global.TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgParams.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgParams.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgParams.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgParams.GridColor = System.Drawing.Color.White
        Me.dgParams.Location = New System.Drawing.Point(0, 0)
        Me.dgParams.Name = "dgParams"
        Me.dgParams.ReadOnly = True
        Me.dgParams.RowHeadersVisible = False
        Me.dgParams.RowHeadersWidth = 20
        Me.dgParams.Size = New System.Drawing.Size(305, 376)
        Me.dgParams.TabIndex = 0
        '
        'colName
        '
        Me.colName.DataPropertyName = "NAME"
        Me.colName.HeaderText = "Name"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        '
        'colValue
        '
        Me.colValue.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colValue.DataPropertyName = "VALUE"
        Me.colValue.HeaderText = "Wert"
        Me.colValue.Name = "colValue"
        Me.colValue.ReadOnly = True
        '
        'cmdConfigParamFields
        '
        Me.cmdConfigParamFields.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdConfigParamFields.Location = New System.Drawing.Point(311, 1)
        Me.cmdConfigParamFields.Name = "cmdConfigParamFields"
        Me.cmdConfigParamFields.Size = New System.Drawing.Size(164, 23)
        Me.cmdConfigParamFields.TabIndex = 4
        Me.cmdConfigParamFields.Text = "Parameter konfigurieren"
        Me.cmdConfigParamFields.UseVisualStyleBackColor = True
        Me.cmdConfigParamFields.Visible = False
        '
        'chkShowSended
        '
        Me.chkShowSended.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowSended.AutoSize = True
        Me.chkShowSended.Location = New System.Drawing.Point(789, 5)
        Me.chkShowSended.Name = "chkShowSended"
        Me.chkShowSended.Size = New System.Drawing.Size(124, 17)
        Me.chkShowSended.TabIndex = 3
        Me.chkShowSended.Text = "Gesendete anzeigen"
        Me.chkShowSended.UseVisualStyleBackColor = True
        '
        'chkShowIgnored
        '
        Me.chkShowIgnored.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowIgnored.AutoSize = True
        Me.chkShowIgnored.Location = New System.Drawing.Point(919, 5)
        Me.chkShowIgnored.Name = "chkShowIgnored"
        Me.chkShowIgnored.Size = New System.Drawing.Size(116, 17)
        Me.chkShowIgnored.TabIndex = 2
        Me.chkShowIgnored.Text = "Ignorierte anzeigen"
        Me.chkShowIgnored.UseVisualStyleBackColor = True
        '
        'cmdCreateWorkflow
        '
        Me.cmdCreateWorkflow.Location = New System.Drawing.Point(3, 1)
        Me.cmdCreateWorkflow.Name = "cmdCreateWorkflow"
        Me.cmdCreateWorkflow.Size = New System.Drawing.Size(304, 23)
        Me.cmdCreateWorkflow.TabIndex = 1
        Me.cmdCreateWorkflow.Text = "Prozess im Prozessmanagement für EMail senden starten"
        Me.cmdCreateWorkflow.UseVisualStyleBackColor = True
        '
        'cmdReload
        '
        Me.cmdReload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdReload.Location = New System.Drawing.Point(3, 412)
        Me.cmdReload.Name = "cmdReload"
        Me.cmdReload.Size = New System.Drawing.Size(118, 23)
        Me.cmdReload.TabIndex = 1
        Me.cmdReload.Text = "Daten neu laden"
        Me.cmdReload.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Location = New System.Drawing.Point(879, 412)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(960, 412)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Verwerfen"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'panMain
        '
        Me.panMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panMain.Controls.Add(Me.panMail)
        Me.panMain.Location = New System.Drawing.Point(3, 74)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(1038, 444)
        Me.panMain.TabIndex = 136
        '
        'RKVViewMailPlugin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.panMain)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.panTop)
        Me.MinimumSize = New System.Drawing.Size(802, 521)
        Me.Name = "RKVViewMailPlugin"
        Me.Size = New System.Drawing.Size(1045, 521)
        Me.panMail.ResumeLayout(False)
        Me.panMail.PerformLayout()
        Me.splMain.Panel1.ResumeLayout(False)
        Me.splMain.Panel2.ResumeLayout(False)
        CType(Me.splMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splMain.ResumeLayout(False)
        CType(Me.dgParams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents colDelete As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents panTop As System.Windows.Forms.Panel
    Friend WithEvents panMail As System.Windows.Forms.Panel
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdReload As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents dvMail As TORTERIO.DataVisualizer
    Friend WithEvents chkShowSended As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowIgnored As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCreateWorkflow As System.Windows.Forms.Button
    Friend WithEvents cmdConfigParamFields As System.Windows.Forms.Button
    Friend WithEvents splMain As System.Windows.Forms.SplitContainer
    Friend WithEvents dgParams As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents cmdSaveColWidths As System.Windows.Forms.Button
    Friend WithEvents colName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkShowOpen As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAutoSend As System.Windows.Forms.Button
    Friend WithEvents lblMailNotSent As System.Windows.Forms.Label
    Friend WithEvents bDateFilter As System.Windows.Forms.Button
    Friend WithEvents cmdVertretung As System.Windows.Forms.Button
End Class
