<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.lstFBs = New System.Windows.Forms.ListBox
        Me.cmdLöschen = New System.Windows.Forms.Button
        Me.cmdHinzufügen = New System.Windows.Forms.Button
        Me.grpFBs = New System.Windows.Forms.GroupBox
        Me.cmdOptions = New System.Windows.Forms.Button
        Me.cmdChangeID = New System.Windows.Forms.Button
        Me.chkDefsAlwaysActive = New System.Windows.Forms.CheckBox
        Me.cmdSchließen = New System.Windows.Forms.Button
        Me.chkGetNumberForLastFB = New System.Windows.Forms.CheckBox
        Me.cmdGRExtOptions = New System.Windows.Forms.Button
        Me.grpFBs.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstFBs
        '
        Me.lstFBs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFBs.FormattingEnabled = True
        Me.lstFBs.Location = New System.Drawing.Point(6, 19)
        Me.lstFBs.Name = "lstFBs"
        Me.lstFBs.Size = New System.Drawing.Size(286, 251)
        Me.lstFBs.TabIndex = 0
        '
        'cmdLöschen
        '
        Me.cmdLöschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdLöschen.Location = New System.Drawing.Point(6, 280)
        Me.cmdLöschen.Name = "cmdLöschen"
        Me.cmdLöschen.Size = New System.Drawing.Size(90, 23)
        Me.cmdLöschen.TabIndex = 1
        Me.cmdLöschen.Text = "Löschen"
        Me.cmdLöschen.UseVisualStyleBackColor = True
        '
        'cmdHinzufügen
        '
        Me.cmdHinzufügen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHinzufügen.Location = New System.Drawing.Point(6, 309)
        Me.cmdHinzufügen.Name = "cmdHinzufügen"
        Me.cmdHinzufügen.Size = New System.Drawing.Size(286, 23)
        Me.cmdHinzufügen.TabIndex = 2
        Me.cmdHinzufügen.Text = "Hinzufügen"
        Me.cmdHinzufügen.UseVisualStyleBackColor = True
        '
        'grpFBs
        '
        Me.grpFBs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpFBs.Controls.Add(Me.cmdOptions)
        Me.grpFBs.Controls.Add(Me.cmdChangeID)
        Me.grpFBs.Controls.Add(Me.lstFBs)
        Me.grpFBs.Controls.Add(Me.cmdLöschen)
        Me.grpFBs.Controls.Add(Me.cmdHinzufügen)
        Me.grpFBs.Location = New System.Drawing.Point(12, 12)
        Me.grpFBs.Name = "grpFBs"
        Me.grpFBs.Size = New System.Drawing.Size(298, 338)
        Me.grpFBs.TabIndex = 4
        Me.grpFBs.TabStop = False
        Me.grpFBs.Text = "Geladene Fernbedienungen"
        '
        'cmdOptions
        '
        Me.cmdOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOptions.Location = New System.Drawing.Point(102, 280)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.Size = New System.Drawing.Size(94, 23)
        Me.cmdOptions.TabIndex = 5
        Me.cmdOptions.Text = "Optionen"
        Me.cmdOptions.UseVisualStyleBackColor = True
        '
        'cmdChangeID
        '
        Me.cmdChangeID.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChangeID.Location = New System.Drawing.Point(202, 280)
        Me.cmdChangeID.Name = "cmdChangeID"
        Me.cmdChangeID.Size = New System.Drawing.Size(90, 23)
        Me.cmdChangeID.TabIndex = 4
        Me.cmdChangeID.Text = "ID ändern"
        Me.cmdChangeID.UseVisualStyleBackColor = True
        '
        'chkDefsAlwaysActive
        '
        Me.chkDefsAlwaysActive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkDefsAlwaysActive.Location = New System.Drawing.Point(18, 421)
        Me.chkDefsAlwaysActive.Name = "chkDefsAlwaysActive"
        Me.chkDefsAlwaysActive.Size = New System.Drawing.Size(292, 45)
        Me.chkDefsAlwaysActive.TabIndex = 5
        Me.chkDefsAlwaysActive.Text = "Definitionen werden immer ausgeführt (auch wenn eine Erweiterung wie z.B. die SMST" & _
            "astatur aktiv ist; betrifft nicht die von der Erweiterung belegten Tasten)"
        Me.chkDefsAlwaysActive.UseVisualStyleBackColor = True
        '
        'cmdSchließen
        '
        Me.cmdSchließen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSchließen.Location = New System.Drawing.Point(12, 472)
        Me.cmdSchließen.Name = "cmdSchließen"
        Me.cmdSchließen.Size = New System.Drawing.Size(298, 23)
        Me.cmdSchließen.TabIndex = 5
        Me.cmdSchließen.Text = "Schließen"
        Me.cmdSchließen.UseVisualStyleBackColor = True
        '
        'chkGetNumberForLastFB
        '
        Me.chkGetNumberForLastFB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkGetNumberForLastFB.Location = New System.Drawing.Point(18, 385)
        Me.chkGetNumberForLastFB.Name = "chkGetNumberForLastFB"
        Me.chkGetNumberForLastFB.Size = New System.Drawing.Size(292, 30)
        Me.chkGetNumberForLastFB.TabIndex = 6
        Me.chkGetNumberForLastFB.Text = "Die Erweiterungen reagieren nur auf die Fernbedienung, von der der letzte Tastendr" & _
            "uck kam."
        Me.chkGetNumberForLastFB.UseVisualStyleBackColor = True
        '
        'cmdGRExtOptions
        '
        Me.cmdGRExtOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdGRExtOptions.Location = New System.Drawing.Point(12, 356)
        Me.cmdGRExtOptions.Name = "cmdGRExtOptions"
        Me.cmdGRExtOptions.Size = New System.Drawing.Size(298, 23)
        Me.cmdGRExtOptions.TabIndex = 7
        Me.cmdGRExtOptions.Text = "GRExtensions konfigurieren"
        Me.cmdGRExtOptions.UseVisualStyleBackColor = True
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 507)
        Me.Controls.Add(Me.cmdGRExtOptions)
        Me.Controls.Add(Me.chkGetNumberForLastFB)
        Me.Controls.Add(Me.cmdSchließen)
        Me.Controls.Add(Me.chkDefsAlwaysActive)
        Me.Controls.Add(Me.grpFBs)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(330, 395)
        Me.Name = "frmOptions"
        Me.Text = "GenericRemote - Optionen"
        Me.grpFBs.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstFBs As System.Windows.Forms.ListBox
    Friend WithEvents cmdLöschen As System.Windows.Forms.Button
    Friend WithEvents cmdHinzufügen As System.Windows.Forms.Button
    Friend WithEvents grpFBs As System.Windows.Forms.GroupBox
    Friend WithEvents cmdChangeID As System.Windows.Forms.Button
    Friend WithEvents chkDefsAlwaysActive As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSchließen As System.Windows.Forms.Button
    Friend WithEvents chkGetNumberForLastFB As System.Windows.Forms.CheckBox
    Friend WithEvents cmdGRExtOptions As System.Windows.Forms.Button
    Friend WithEvents cmdOptions As System.Windows.Forms.Button
End Class
