<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Principale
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principale))
        Me.Ouvrir = New System.Windows.Forms.Button()
        Me.CodeROM = New System.Windows.Forms.Label()
        Me.NbBox = New System.Windows.Forms.Label()
        Me.NumBox = New System.Windows.Forms.NumericUpDown()
        Me.OffsetBoxTXT = New System.Windows.Forms.TextBox()
        Me.NbChoixFORM = New System.Windows.Forms.NumericUpDown()
        Me.ListeChoix = New System.Windows.Forms.ListBox()
        Me.OffsetTable = New System.Windows.Forms.TextBox()
        Me.ModifTexte = New System.Windows.Forms.TextBox()
        Me.OffsetTextes = New System.Windows.Forms.ListBox()
        Me.ModifOffsetTexte = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LangueROM = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.NomROM = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuOuvrir = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuQuitter = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.Apropos = New System.Windows.Forms.MenuItem()
        Me.GPModif = New System.Windows.Forms.GroupBox()
        Me.CaracteresSpeciauxBouton = New System.Windows.Forms.Button()
        Me.ModifTextBouton = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ModifNbChoix = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RepointOffsetBox = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GPAdd = New System.Windows.Forms.GroupBox()
        Me.AjouterBoites = New System.Windows.Forms.Button()
        Me.NumNewBox = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        CType(Me.NumBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NbChoixFORM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GPModif.SuspendLayout()
        Me.GPAdd.SuspendLayout()
        CType(Me.NumNewBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Ouvrir
        '
        Me.Ouvrir.Location = New System.Drawing.Point(16, 24)
        Me.Ouvrir.Name = "Ouvrir"
        Me.Ouvrir.Size = New System.Drawing.Size(95, 43)
        Me.Ouvrir.TabIndex = 0
        Me.Ouvrir.Text = "Ouvrir une ROM"
        Me.Ouvrir.UseVisualStyleBackColor = True
        '
        'CodeROM
        '
        Me.CodeROM.AutoSize = True
        Me.CodeROM.Location = New System.Drawing.Point(371, 29)
        Me.CodeROM.Name = "CodeROM"
        Me.CodeROM.Size = New System.Drawing.Size(10, 13)
        Me.CodeROM.TabIndex = 1
        Me.CodeROM.Text = "-"
        '
        'NbBox
        '
        Me.NbBox.AutoSize = True
        Me.NbBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NbBox.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.NbBox.Location = New System.Drawing.Point(360, 54)
        Me.NbBox.Name = "NbBox"
        Me.NbBox.Size = New System.Drawing.Size(111, 13)
        Me.NbBox.TabIndex = 2
        Me.NbBox.Text = "Aucune boîte trouvée"
        '
        'NumBox
        '
        Me.NumBox.Location = New System.Drawing.Point(120, 19)
        Me.NumBox.Name = "NumBox"
        Me.NumBox.Size = New System.Drawing.Size(49, 20)
        Me.NumBox.TabIndex = 3
        Me.NumBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'OffsetBoxTXT
        '
        Me.OffsetBoxTXT.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.OffsetBoxTXT.Location = New System.Drawing.Point(310, 18)
        Me.OffsetBoxTXT.MaxLength = 6
        Me.OffsetBoxTXT.Name = "OffsetBoxTXT"
        Me.OffsetBoxTXT.ReadOnly = True
        Me.OffsetBoxTXT.Size = New System.Drawing.Size(67, 20)
        Me.OffsetBoxTXT.TabIndex = 4
        Me.OffsetBoxTXT.Text = "000000"
        Me.OffsetBoxTXT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NbChoixFORM
        '
        Me.NbChoixFORM.Location = New System.Drawing.Point(120, 50)
        Me.NbChoixFORM.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NbChoixFORM.Name = "NbChoixFORM"
        Me.NbChoixFORM.Size = New System.Drawing.Size(49, 20)
        Me.NbChoixFORM.TabIndex = 5
        Me.NbChoixFORM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ListeChoix
        '
        Me.ListeChoix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListeChoix.FormattingEnabled = True
        Me.ListeChoix.HorizontalScrollbar = True
        Me.ListeChoix.Location = New System.Drawing.Point(106, 89)
        Me.ListeChoix.Margin = New System.Windows.Forms.Padding(0)
        Me.ListeChoix.Name = "ListeChoix"
        Me.ListeChoix.Size = New System.Drawing.Size(217, 108)
        Me.ListeChoix.TabIndex = 6
        '
        'OffsetTable
        '
        Me.OffsetTable.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.OffsetTable.Location = New System.Drawing.Point(268, 51)
        Me.OffsetTable.MaxLength = 6
        Me.OffsetTable.Name = "OffsetTable"
        Me.OffsetTable.ReadOnly = True
        Me.OffsetTable.Size = New System.Drawing.Size(67, 20)
        Me.OffsetTable.TabIndex = 15
        Me.OffsetTable.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ModifTexte
        '
        Me.ModifTexte.BackColor = System.Drawing.Color.White
        Me.ModifTexte.Enabled = False
        Me.ModifTexte.Location = New System.Drawing.Point(339, 148)
        Me.ModifTexte.MaxLength = 35
        Me.ModifTexte.Name = "ModifTexte"
        Me.ModifTexte.Size = New System.Drawing.Size(194, 20)
        Me.ModifTexte.TabIndex = 16
        '
        'OffsetTextes
        '
        Me.OffsetTextes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OffsetTextes.FormattingEnabled = True
        Me.OffsetTextes.Location = New System.Drawing.Point(30, 89)
        Me.OffsetTextes.Margin = New System.Windows.Forms.Padding(0)
        Me.OffsetTextes.Name = "OffsetTextes"
        Me.OffsetTextes.Size = New System.Drawing.Size(77, 108)
        Me.OffsetTextes.TabIndex = 17
        '
        'ModifOffsetTexte
        '
        Me.ModifOffsetTexte.BackColor = System.Drawing.Color.White
        Me.ModifOffsetTexte.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ModifOffsetTexte.Enabled = False
        Me.ModifOffsetTexte.Location = New System.Drawing.Point(339, 105)
        Me.ModifOffsetTexte.MaxLength = 6
        Me.ModifOffsetTexte.Name = "ModifOffsetTexte"
        Me.ModifOffsetTexte.Size = New System.Drawing.Size(67, 20)
        Me.ModifOffsetTexte.TabIndex = 18
        Me.ModifOffsetTexte.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LangueROM)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.NbBox)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.OffsetTable)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.NomROM)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.CodeROM)
        Me.GroupBox1.Controls.Add(Me.Ouvrir)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(599, 83)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Informations sur la ROM"
        '
        'LangueROM
        '
        Me.LangueROM.AutoSize = True
        Me.LangueROM.Location = New System.Drawing.Point(494, 29)
        Me.LangueROM.Name = "LangueROM"
        Me.LangueROM.Size = New System.Drawing.Size(10, 13)
        Me.LangueROM.TabIndex = 6
        Me.LangueROM.Text = "-"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(122, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Offset de la table des boîtes"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(448, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Langue :"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(336, 29)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Code :"
        '
        'NomROM
        '
        Me.NomROM.AutoSize = True
        Me.NomROM.Location = New System.Drawing.Point(208, 29)
        Me.NomROM.Name = "NomROM"
        Me.NomROM.Size = New System.Drawing.Size(10, 13)
        Me.NomROM.TabIndex = 3
        Me.NomROM.Text = "-"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(122, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Nom de la ROM :"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem5})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuOuvrir, Me.MenuItem3, Me.MenuQuitter})
        Me.MenuItem1.Text = "Fichier"
        '
        'MenuOuvrir
        '
        Me.MenuOuvrir.Index = 0
        Me.MenuOuvrir.Text = "Ouvrir une ROM"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'MenuQuitter
        '
        Me.MenuQuitter.Index = 2
        Me.MenuQuitter.Text = "Quitter"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Apropos})
        Me.MenuItem5.Text = "Aide"
        '
        'Apropos
        '
        Me.Apropos.Index = 0
        Me.Apropos.Text = "À propos de MultiChoice Editor"
        '
        'GPModif
        '
        Me.GPModif.Controls.Add(Me.CaracteresSpeciauxBouton)
        Me.GPModif.Controls.Add(Me.ModifTextBouton)
        Me.GPModif.Controls.Add(Me.Label6)
        Me.GPModif.Controls.Add(Me.Label5)
        Me.GPModif.Controls.Add(Me.ModifNbChoix)
        Me.GPModif.Controls.Add(Me.Label4)
        Me.GPModif.Controls.Add(Me.ModifOffsetTexte)
        Me.GPModif.Controls.Add(Me.RepointOffsetBox)
        Me.GPModif.Controls.Add(Me.Label3)
        Me.GPModif.Controls.Add(Me.ModifTexte)
        Me.GPModif.Controls.Add(Me.OffsetTextes)
        Me.GPModif.Controls.Add(Me.Label2)
        Me.GPModif.Controls.Add(Me.ListeChoix)
        Me.GPModif.Controls.Add(Me.NumBox)
        Me.GPModif.Controls.Add(Me.OffsetBoxTXT)
        Me.GPModif.Controls.Add(Me.NbChoixFORM)
        Me.GPModif.Enabled = False
        Me.GPModif.Location = New System.Drawing.Point(12, 121)
        Me.GPModif.Name = "GPModif"
        Me.GPModif.Size = New System.Drawing.Size(599, 212)
        Me.GPModif.TabIndex = 18
        Me.GPModif.TabStop = False
        Me.GPModif.Text = "Modifier une boîte"
        '
        'CaracteresSpeciauxBouton
        '
        Me.CaracteresSpeciauxBouton.Location = New System.Drawing.Point(539, 146)
        Me.CaracteresSpeciauxBouton.Name = "CaracteresSpeciauxBouton"
        Me.CaracteresSpeciauxBouton.Size = New System.Drawing.Size(54, 23)
        Me.CaracteresSpeciauxBouton.TabIndex = 25
        Me.CaracteresSpeciauxBouton.Text = "♂ ♀ $"
        Me.CaracteresSpeciauxBouton.UseVisualStyleBackColor = True
        '
        'ModifTextBouton
        '
        Me.ModifTextBouton.Enabled = False
        Me.ModifTextBouton.Location = New System.Drawing.Point(339, 174)
        Me.ModifTextBouton.Name = "ModifTextBouton"
        Me.ModifTextBouton.Size = New System.Drawing.Size(142, 23)
        Me.ModifTextBouton.TabIndex = 24
        Me.ModifTextBouton.Text = "Enregistrer"
        Me.ModifTextBouton.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(336, 132)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(181, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Modifier le texte du choix sélectionné"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(336, 89)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(177, 13)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Modifier l'offset du choix sélectionné"
        '
        'ModifNbChoix
        '
        Me.ModifNbChoix.Enabled = False
        Me.ModifNbChoix.Location = New System.Drawing.Point(175, 48)
        Me.ModifNbChoix.Name = "ModifNbChoix"
        Me.ModifNbChoix.Size = New System.Drawing.Size(75, 23)
        Me.ModifNbChoix.TabIndex = 21
        Me.ModifNbChoix.Text = "Modifier"
        Me.ModifNbChoix.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 13)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Nombre de choix"
        '
        'RepointOffsetBox
        '
        Me.RepointOffsetBox.Location = New System.Drawing.Point(383, 16)
        Me.RepointOffsetBox.Name = "RepointOffsetBox"
        Me.RepointOffsetBox.Size = New System.Drawing.Size(75, 23)
        Me.RepointOffsetBox.TabIndex = 19
        Me.RepointOffsetBox.Text = "Repointer"
        Me.RepointOffsetBox.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(215, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Offset de la boîte"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Numéro de la boîte"
        '
        'GPAdd
        '
        Me.GPAdd.Controls.Add(Me.AjouterBoites)
        Me.GPAdd.Controls.Add(Me.NumNewBox)
        Me.GPAdd.Controls.Add(Me.Label7)
        Me.GPAdd.Enabled = False
        Me.GPAdd.Location = New System.Drawing.Point(12, 359)
        Me.GPAdd.Name = "GPAdd"
        Me.GPAdd.Size = New System.Drawing.Size(599, 57)
        Me.GPAdd.TabIndex = 21
        Me.GPAdd.TabStop = False
        Me.GPAdd.Text = "Ajouter une ou plusieurs nouvelle(s) boîte(s)"
        '
        'AjouterBoites
        '
        Me.AjouterBoites.Location = New System.Drawing.Point(232, 20)
        Me.AjouterBoites.Name = "AjouterBoites"
        Me.AjouterBoites.Size = New System.Drawing.Size(75, 23)
        Me.AjouterBoites.TabIndex = 2
        Me.AjouterBoites.Text = "Ajouter"
        Me.AjouterBoites.UseVisualStyleBackColor = True
        '
        'NumNewBox
        '
        Me.NumNewBox.Location = New System.Drawing.Point(164, 22)
        Me.NumNewBox.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumNewBox.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumNewBox.Name = "NumNewBox"
        Me.NumNewBox.Size = New System.Drawing.Size(52, 20)
        Me.NumNewBox.TabIndex = 1
        Me.NumNewBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumNewBox.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(142, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Nombre de boîtes à ajouter :"
        '
        'Principale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(625, 427)
        Me.Controls.Add(Me.GPAdd)
        Me.Controls.Add(Me.GPModif)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "Principale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MultiChoice Editor - Par Jean Dupont"
        CType(Me.NumBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NbChoixFORM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GPModif.ResumeLayout(False)
        Me.GPModif.PerformLayout()
        Me.GPAdd.ResumeLayout(False)
        Me.GPAdd.PerformLayout()
        CType(Me.NumNewBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Ouvrir As System.Windows.Forms.Button
    Friend WithEvents CodeROM As System.Windows.Forms.Label
    Friend WithEvents NbBox As System.Windows.Forms.Label
    Friend WithEvents NumBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents OffsetBoxTXT As System.Windows.Forms.TextBox
    Friend WithEvents NbChoixFORM As System.Windows.Forms.NumericUpDown
    Friend WithEvents ListeChoix As System.Windows.Forms.ListBox
    Friend WithEvents OffsetTable As System.Windows.Forms.TextBox
    Friend WithEvents ModifTexte As System.Windows.Forms.TextBox
    Friend WithEvents OffsetTextes As System.Windows.Forms.ListBox
    Friend WithEvents ModifOffsetTexte As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GPModif As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RepointOffsetBox As System.Windows.Forms.Button
    Friend WithEvents ModifNbChoix As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ModifTextBouton As System.Windows.Forms.Button
    Friend WithEvents CaracteresSpeciauxBouton As System.Windows.Forms.Button
    Friend WithEvents GPAdd As System.Windows.Forms.GroupBox
    Friend WithEvents AjouterBoites As System.Windows.Forms.Button
    Friend WithEvents NumNewBox As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents NomROM As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LangueROM As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents MenuOuvrir As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuQuitter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents Apropos As System.Windows.Forms.MenuItem

End Class
