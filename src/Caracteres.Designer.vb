<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Caracteres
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
        Me.GuillemetOuvrant = New System.Windows.Forms.Button()
        Me.GuillemetFermant = New System.Windows.Forms.Button()
        Me.Masculin = New System.Windows.Forms.Button()
        Me.Feminin = New System.Windows.Forms.Button()
        Me.Dollar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'GuillemetOuvrant
        '
        Me.GuillemetOuvrant.Location = New System.Drawing.Point(12, 12)
        Me.GuillemetOuvrant.Name = "GuillemetOuvrant"
        Me.GuillemetOuvrant.Size = New System.Drawing.Size(30, 23)
        Me.GuillemetOuvrant.TabIndex = 0
        Me.GuillemetOuvrant.Tag = "[<]"
        Me.GuillemetOuvrant.Text = "«"
        Me.GuillemetOuvrant.UseVisualStyleBackColor = True
        '
        'GuillemetFermant
        '
        Me.GuillemetFermant.Location = New System.Drawing.Point(48, 12)
        Me.GuillemetFermant.Name = "GuillemetFermant"
        Me.GuillemetFermant.Size = New System.Drawing.Size(30, 23)
        Me.GuillemetFermant.TabIndex = 1
        Me.GuillemetFermant.Tag = "[>]"
        Me.GuillemetFermant.Text = "»"
        Me.GuillemetFermant.UseVisualStyleBackColor = True
        '
        'Masculin
        '
        Me.Masculin.Location = New System.Drawing.Point(84, 12)
        Me.Masculin.Name = "Masculin"
        Me.Masculin.Size = New System.Drawing.Size(30, 23)
        Me.Masculin.TabIndex = 2
        Me.Masculin.Tag = "[m]"
        Me.Masculin.Text = "♂"
        Me.Masculin.UseVisualStyleBackColor = True
        '
        'Feminin
        '
        Me.Feminin.Location = New System.Drawing.Point(120, 12)
        Me.Feminin.Name = "Feminin"
        Me.Feminin.Size = New System.Drawing.Size(30, 23)
        Me.Feminin.TabIndex = 3
        Me.Feminin.Tag = "[f]"
        Me.Feminin.Text = "♀"
        Me.Feminin.UseVisualStyleBackColor = True
        '
        'Dollar
        '
        Me.Dollar.Location = New System.Drawing.Point(156, 12)
        Me.Dollar.Name = "Dollar"
        Me.Dollar.Size = New System.Drawing.Size(30, 23)
        Me.Dollar.TabIndex = 4
        Me.Dollar.Tag = "[$]"
        Me.Dollar.Text = "$"
        Me.Dollar.UseVisualStyleBackColor = True
        '
        'Caracteres
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(198, 47)
        Me.Controls.Add(Me.Dollar)
        Me.Controls.Add(Me.Feminin)
        Me.Controls.Add(Me.Masculin)
        Me.Controls.Add(Me.GuillemetFermant)
        Me.Controls.Add(Me.GuillemetOuvrant)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Caracteres"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Caractères spéciaux"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GuillemetOuvrant As System.Windows.Forms.Button
    Friend WithEvents GuillemetFermant As System.Windows.Forms.Button
    Friend WithEvents Masculin As System.Windows.Forms.Button
    Friend WithEvents Feminin As System.Windows.Forms.Button
    Friend WithEvents Dollar As System.Windows.Forms.Button
End Class
