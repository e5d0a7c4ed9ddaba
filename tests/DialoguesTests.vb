''' <summary>
''' Each test opens a dialog from the main window, lets Banc answer it from the queued replies, and
''' checks the effect. The first test checks where a special-character token lands and the bytes
''' written on save. The second checks the About box's labels, which Banc collects into Messages.
''' </summary>
Public Class DialoguesTests

    <Fact>
    Public Sub CaracteresSpeciaux_InsereLeSigneAuCurseur_EtEnregistrerEcritSonOctet()
        Banc.Lancer(Sub(B)
                        Dim F As Principale = B.Fenetre
                        F.ListeChoix.SelectedIndex = 1
                        F.ModifTexte.Text = "No"
                        F.ModifTexte.Select(1, 0)
                        ' Closed without a pick: the text stays as it was.
                        B.Reponses.Enqueue(Nothing)
                        ' The first opening is cancelled, so TexteEC goes back to the text box
                        ' unchanged.
                        F.CaracteresSpeciauxBouton.PerformClick()
                        Assert.Equal("No", F.ModifTexte.Text)
                        F.ModifTexte.Select(1, 0)
                        ' Banc picks the Caracteres button whose Tag equals this string, so "[f]"
                        ' selects that token's button.
                        B.Repondre("[f]")
                        F.CaracteresSpeciauxBouton.PerformClick()
                        Assert.Equal("N[f]o", F.ModifTexte.Text)
                        ' The caret ends just after the inserted token: 1 + 3 characters = 4.
                        Assert.Equal(4, F.ModifTexte.SelectionStart)
                        ' "N[f]o" counts as 3 characters, as "Non" did: written in place.
                        F.ModifTextBouton.PerformClick()
                        ' The text is written over Non's text at 0x102004, with no offset asked,
                        ' since its length does not grow.
                        Assert.Equal("C8B6E3FF", B.Lire(&H102004, 4))
                    End Sub)
    End Sub

    <Fact>
    Public Sub APropos_MontreNomVersionEtAuteurPuisSeFerme()
        Banc.Lancer(Sub(B)
                        B.Fenetre.Apropos.PerformClick()
                        Dim Version As String = GetType(Principale).Assembly.GetName().Version.ToString()
                        ' Banc joins all of About's labels into one message, so the checks below
                        ' search across every label at once.
                        Dim Texte As String = Assert.Single(B.Messages)
                        Assert.Contains("MultiChoice Editor", Texte)
                        Assert.Contains("Version " & Version, Texte)
                        Assert.Contains("Par Jean Dupont", Texte)
                    End Sub, Ouvrir:=False)
    End Sub

End Class
