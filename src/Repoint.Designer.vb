<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Repoint
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TextboxOffset = New System.Windows.Forms.TextBox()
        Me.LabelConsigne = New System.Windows.Forms.Label()
        Me.Valider = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TextboxOffset
        '
        Me.TextboxOffset.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TextboxOffset.Location = New System.Drawing.Point(12, 28)
        Me.TextboxOffset.MaxLength = 6
        Me.TextboxOffset.Name = "TextboxOffset"
        Me.TextboxOffset.Size = New System.Drawing.Size(100, 20)
        Me.TextboxOffset.TabIndex = 0
        Me.TextboxOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'LabelConsigne
        '
        Me.LabelConsigne.AutoSize = True
        Me.LabelConsigne.Location = New System.Drawing.Point(12, 9)
        Me.LabelConsigne.Name = "LabelConsigne"
        Me.LabelConsigne.Size = New System.Drawing.Size(112, 13)
        Me.LabelConsigne.TabIndex = 1
        Me.LabelConsigne.Text = "Entrez le nouvel offset"
        '
        'Valider
        '
        Me.Valider.Location = New System.Drawing.Point(172, 26)
        Me.Valider.Name = "Valider"
        Me.Valider.Size = New System.Drawing.Size(75, 23)
        Me.Valider.TabIndex = 2
        Me.Valider.Text = "Valider"
        Me.Valider.UseVisualStyleBackColor = True
        '
        'Repoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(259, 57)
        Me.Controls.Add(Me.Valider)
        Me.Controls.Add(Me.LabelConsigne)
        Me.Controls.Add(Me.TextboxOffset)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Repoint"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choisir un offset"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextboxOffset As System.Windows.Forms.TextBox
    Friend WithEvents LabelConsigne As System.Windows.Forms.Label
    Friend WithEvents Valider As System.Windows.Forms.Button
End Class
