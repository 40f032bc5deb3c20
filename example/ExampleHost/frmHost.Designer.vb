<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHost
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
        Me.cboEvents = New System.Windows.Forms.ComboBox
        Me.cmdDefinieren = New System.Windows.Forms.Button
        Me.cmdTastendruck = New System.Windows.Forms.Button
        Me.cmdOptionen = New System.Windows.Forms.Button
        Me.grpDefinitionen = New System.Windows.Forms.GroupBox
        Me.lstDefinitionen = New System.Windows.Forms.ListBox
        Me.grpLog = New System.Windows.Forms.GroupBox
        Me.lstLog = New System.Windows.Forms.ListBox
        Me.grpDefinitionen.SuspendLayout()
        Me.grpLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboEvents
        '
        Me.cboEvents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEvents.Location = New System.Drawing.Point(12, 12)
        Me.cboEvents.Name = "cboEvents"
        Me.cboEvents.Size = New System.Drawing.Size(460, 21)
        Me.cboEvents.TabIndex = 0
        '
        'cmdDefinieren
        '
        Me.cmdDefinieren.Location = New System.Drawing.Point(12, 39)
        Me.cmdDefinieren.Name = "cmdDefinieren"
        Me.cmdDefinieren.Size = New System.Drawing.Size(150, 23)
        Me.cmdDefinieren.TabIndex = 1
        Me.cmdDefinieren.Text = "Definieren"
        Me.cmdDefinieren.UseVisualStyleBackColor = True
        '
        'cmdTastendruck
        '
        Me.cmdTastendruck.Location = New System.Drawing.Point(167, 39)
        Me.cmdTastendruck.Name = "cmdTastendruck"
        Me.cmdTastendruck.Size = New System.Drawing.Size(150, 23)
        Me.cmdTastendruck.TabIndex = 2
        Me.cmdTastendruck.Text = "Per Tastendruck"
        Me.cmdTastendruck.UseVisualStyleBackColor = True
        '
        'cmdOptionen
        '
        Me.cmdOptionen.Location = New System.Drawing.Point(322, 39)
        Me.cmdOptionen.Name = "cmdOptionen"
        Me.cmdOptionen.Size = New System.Drawing.Size(150, 23)
        Me.cmdOptionen.TabIndex = 3
        Me.cmdOptionen.Text = "Optionen"
        Me.cmdOptionen.UseVisualStyleBackColor = True
        '
        'grpDefinitionen
        '
        Me.grpDefinitionen.Controls.Add(Me.lstDefinitionen)
        Me.grpDefinitionen.Location = New System.Drawing.Point(12, 68)
        Me.grpDefinitionen.Name = "grpDefinitionen"
        Me.grpDefinitionen.Size = New System.Drawing.Size(460, 130)
        Me.grpDefinitionen.TabIndex = 4
        Me.grpDefinitionen.TabStop = False
        Me.grpDefinitionen.Text = "Definitionen"
        '
        'lstDefinitionen
        '
        Me.lstDefinitionen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstDefinitionen.Name = "lstDefinitionen"
        Me.lstDefinitionen.TabIndex = 0
        '
        'grpLog
        '
        Me.grpLog.Controls.Add(Me.lstLog)
        Me.grpLog.Location = New System.Drawing.Point(12, 204)
        Me.grpLog.Name = "grpLog"
        Me.grpLog.Size = New System.Drawing.Size(460, 180)
        Me.grpLog.TabIndex = 5
        Me.grpLog.TabStop = False
        Me.grpLog.Text = "Ausgelöste Ereignisse"
        '
        'lstLog
        '
        Me.lstLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstLog.Name = "lstLog"
        Me.lstLog.TabIndex = 0
        '
        'frmHost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 396)
        Me.Controls.Add(Me.cboEvents)
        Me.Controls.Add(Me.cmdDefinieren)
        Me.Controls.Add(Me.cmdTastendruck)
        Me.Controls.Add(Me.cmdOptionen)
        Me.Controls.Add(Me.grpDefinitionen)
        Me.Controls.Add(Me.grpLog)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmHost"
        Me.Text = "Beispiel-Host"
        Me.grpDefinitionen.ResumeLayout(False)
        Me.grpLog.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cboEvents As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDefinieren As System.Windows.Forms.Button
    Friend WithEvents cmdTastendruck As System.Windows.Forms.Button
    Friend WithEvents cmdOptionen As System.Windows.Forms.Button
    Friend WithEvents grpDefinitionen As System.Windows.Forms.GroupBox
    Friend WithEvents lstDefinitionen As System.Windows.Forms.ListBox
    Friend WithEvents grpLog As System.Windows.Forms.GroupBox
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
End Class
