<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FAutoSend
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgvEvMap = New TORTERIO.TORTERIO_DataGridView()
        Me.colBer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSubBer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAutoSend = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        CType(Me.dgvEvMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvEvMap
        '
        Me.dgvEvMap.AllowUserToAddRows = False
        Me.dgvEvMap.AllowUserToDeleteRows = False
        Me.dgvEvMap.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvEvMap.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvEvMap.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colBer, Me.colSubBer, Me.colAutoSend})
        Me.dgvEvMap.Location = New System.Drawing.Point(12, 12)
        Me.dgvEvMap.Name = "dgvEvMap"
        Me.dgvEvMap.Size = New System.Drawing.Size(436, 308)
        Me.dgvEvMap.TabIndex = 0
        '
        'colBer
        '
        Me.colBer.DataPropertyName = "Bereich"
        Me.colBer.HeaderText = "Bereich"
        Me.colBer.Name = "colBer"
        Me.colBer.ReadOnly = True
        '
        'colSubBer
        '
        Me.colSubBer.DataPropertyName = "SubBereich"
        Me.colSubBer.HeaderText = "SubBereich"
        Me.colSubBer.Name = "colSubBer"
        Me.colSubBer.ReadOnly = True
        '
        'colAutoSend
        '
        Me.colAutoSend.DataPropertyName = "AutoSend"
        Me.colAutoSend.HeaderText = "Automatisch senden"
        Me.colAutoSend.Name = "colAutoSend"
        Me.colAutoSend.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAutoSend.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Location = New System.Drawing.Point(373, 326)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(75, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(292, 326)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Abbrechen"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'FAutoSend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 358)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.dgvEvMap)
        Me.Name = "FAutoSend"
        Me.Text = "FAutoSend"
        CType(Me.dgvEvMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvEvMap As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents colBer As DataGridViewTextBoxColumn
    Friend WithEvents colSubBer As DataGridViewTextBoxColumn
    Friend WithEvents colAutoSend As DataGridViewCheckBoxColumn
    Friend WithEvents cmdSave As Button
    Friend WithEvents cmdCancel As Button
End Class
