<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Me.NomLogiciel = New System.Windows.Forms.Label()
        Me.VersionLogiciel = New System.Windows.Forms.Label()
        Me.Auteur = New System.Windows.Forms.Label()
        Me.OK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'NomLogiciel
        '
        Me.NomLogiciel.AutoSize = True
        Me.NomLogiciel.Location = New System.Drawing.Point(12, 9)
        Me.NomLogiciel.Name = "NomLogiciel"
        Me.NomLogiciel.Size = New System.Drawing.Size(98, 13)
        Me.NomLogiciel.TabIndex = 0
        Me.NomLogiciel.Text = "MultiChoice Editor"
        '
        'VersionLogiciel
        '
        Me.VersionLogiciel.AutoSize = True
        Me.VersionLogiciel.Location = New System.Drawing.Point(12, 31)
        Me.VersionLogiciel.Name = "VersionLogiciel"
        Me.VersionLogiciel.Size = New System.Drawing.Size(42, 13)
        Me.VersionLogiciel.TabIndex = 1
        Me.VersionLogiciel.Text = "Version"
        '
        'Auteur
        '
        Me.Auteur.AutoSize = True
        Me.Auteur.Location = New System.Drawing.Point(12, 53)
        Me.Auteur.Name = "Auteur"
        Me.Auteur.Size = New System.Drawing.Size(86, 13)
        Me.Auteur.TabIndex = 2
        Me.Auteur.Text = "Par Jean Dupont"
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(147, 48)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(75, 23)
        Me.OK.TabIndex = 3
        Me.OK.Text = "OK"
        Me.OK.UseVisualStyleBackColor = True
        '
        'About
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(234, 83)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.Auteur)
        Me.Controls.Add(Me.VersionLogiciel)
        Me.Controls.Add(Me.NomLogiciel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "À propos de MultiChoice Editor"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NomLogiciel As System.Windows.Forms.Label
    Friend WithEvents VersionLogiciel As System.Windows.Forms.Label
    Friend WithEvents Auteur As System.Windows.Forms.Label
    Friend WithEvents OK As System.Windows.Forms.Button
End Class
