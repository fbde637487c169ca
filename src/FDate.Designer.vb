<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FDate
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
        Me.lblVon = New System.Windows.Forms.Label()
        Me.datVon = New System.Windows.Forms.DateTimePicker()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.datTo = New System.Windows.Forms.DateTimePicker()
        Me.chkEnable = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblVon
        '
        Me.lblVon.AutoSize = True
        Me.lblVon.Location = New System.Drawing.Point(12, 15)
        Me.lblVon.Name = "lblVon"
        Me.lblVon.Size = New System.Drawing.Size(26, 13)
        Me.lblVon.TabIndex = 0
        Me.lblVon.Text = "Von"
        '
        'datVon
        '
        Me.datVon.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.datVon.Location = New System.Drawing.Point(50, 12)
        Me.datVon.Name = "datVon"
        Me.datVon.Size = New System.Drawing.Size(110, 20)
        Me.datVon.TabIndex = 1
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(12, 41)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(21, 13)
        Me.lblTo.TabIndex = 2
        Me.lblTo.Text = "Bis"
        '
        'datTo
        '
        Me.datTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.datTo.Location = New System.Drawing.Point(50, 38)
        Me.datTo.Name = "datTo"
        Me.datTo.Size = New System.Drawing.Size(110, 20)
        Me.datTo.TabIndex = 3
        '
        'chkEnable
        '
        Me.chkEnable.AutoSize = True
        Me.chkEnable.Location = New System.Drawing.Point(50, 64)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.Size = New System.Drawing.Size(110, 17)
        Me.chkEnable.TabIndex = 4
        Me.chkEnable.Text = "Datumsfilter aktiv"
        Me.chkEnable.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(12, 92)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 5
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(93, 92)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Abbrechen"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'FDate
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(180, 127)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.chkEnable)
        Me.Controls.Add(Me.datTo)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.datVon)
        Me.Controls.Add(Me.lblVon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FDate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Datumsfilter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblVon As Label
    Friend WithEvents datVon As DateTimePicker
    Friend WithEvents lblTo As Label
    Friend WithEvents datTo As DateTimePicker
    Friend WithEvents chkEnable As CheckBox
    Friend WithEvents cmdOK As Button
    Friend WithEvents cmdCancel As Button
End Class
