Imports System.IO

''' <summary>
''' Runs the main window through Banc against the made-up ROM and checks both what each action shows
''' and the exact bytes it writes back to the file. Each test queues the file name or offsets for
''' the dialogs it opens, in the order they open, and Banc fails the test if an answer is left over.
''' Messages gathers every message box text, so tests also count confirmations and warnings. One
''' test instead starts the built program under mono and closes it through its menu with xdotool.
''' </summary>
Public Class PrincipaleTests

    ''' <summary>
    ''' Background that the window gives to an empty field, as the assertions below expect.
    ''' </summary>
    Private Shared ReadOnly Rouge As Color = Color.FromArgb(255, 125, 125)

    ''' <summary>
    ''' Turns a list box's items into strings so that a whole list compares with an array in one
    ''' assertion.
    ''' </summary>
    Private Shared Function Lignes(ByVal Liste As ListBox) As String()
        Return Liste.Items.Cast(Of String)().ToArray()
    End Function

    <Fact>
    Public Sub DemarrerPuisQuitter_OuvreLaFenetreEtFermeLeProgramme()
        ' The path is quoted so that a build folder with spaces stays a single argument to mono.
        Dim Programme As Process = Process.Start("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MultiChoiceEditor.exe") & """")
        Try
            ' Fichier, then Quitter, the third line of its menu, until the window has started and answers.
            For Essai As Integer = 1 To 30
                ' %1 is the first window that the search finds; the one-second sleep lets the menu
                ' open before the second click, and WaitForExit makes each try end before the
                ' check below.
                Process.Start("xdotool", "search --name ""^MultiChoice Editor - Par"" " &
                              "mousemove --window %1 23 10 click 1 sleep 1 mousemove --window %1 35 55 click 1").WaitForExit()
                ' Up to 30 tries of about 3 seconds each give the window time to start. A try made
                ' before the window is up leaves the program running, so the loop goes on.
                If Programme.WaitForExit(2000) Then Exit For
            Next
            Assert.True(Programme.HasExited)
            ' Exit code 0 shows that the menu closed the program; the Kill below only runs after
            ' these asserts.
            Assert.Equal(0, Programme.ExitCode)
        Finally
            ' Runs even when an assert fails, so no stray mono process is left behind.
            If Not Programme.HasExited Then Programme.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub OuvrirUneRom_AfficheNomCodeLangueEtBoites()
        ' The code read at 0xAC is exactly its 4 characters, so a BPRE ROM is supported.
        Banc.Lancer(Sub(B)
                        ' The name is the 12 bytes Banc wrote at 0xA0, trailing spaces included,
                        ' which is why the code starts at 0xAC.
                        Assert.Equal("MULTICHOIX  ", B.Fenetre.NomROM.Text)
                        Assert.Equal("BPRE", B.Fenetre.CodeROM.Text)
                        Assert.Equal("Anglais", B.Fenetre.LangueROM.Text)
                        ' The pointer 00001008 at 0x9CB58, read little-endian, is 0x08100000, and
                        ' the window shows it without the 08 prefix.
                        Assert.Equal("100000", B.Fenetre.OffsetTable.Text)
                        ' Banc wrote three 8-byte entries at 0x100000, followed only by FF filler.
                        Assert.Equal("3 boîtes trouvées", B.Fenetre.NbBox.Text)
                        Assert.True(B.Fenetre.GPModif.Enabled)
                        ' Box 0 is loaded on open: its entry points to 0x101000 with a count byte
                        ' of 2.
                        Assert.Equal({"Oui", "Non"}, Lignes(B.Fenetre.ListeChoix))
                        Assert.Empty(B.Messages)
                    End Sub)
    End Sub

    <Fact>
    Public Sub OuvrirParLeMenu_CodeInconnuOuTableSansBoite_Avertit()
        Banc.Lancer(Sub(B)
                        B.Repondre(B.Fichier)
                        ' The menu item takes the file name queued just above, through the
                        ' open-file dialog.
                        B.Fenetre.MenuOuvrir.PerformClick()
                        ' The code is still shown even though the ROM is refused.
                        Assert.Equal("BPXX", B.Fenetre.CodeROM.Text)
                        Assert.StartsWith("Cette ROM n'est pas supportée par le logiciel.", Assert.Single(B.Messages))
                        Assert.False(B.Fenetre.GPModif.Enabled)
                    End Sub, Ouvrir:=False, Code:="BPXX")
        ' The code is supported this time, but the pointer at 0x9CB58 leads to 0x100000, which
        ' holds only FF filler.
        Banc.Lancer(Sub(B)
                        Assert.Equal({"Erreur lors du chargement de la table."}, B.Messages)
                        Assert.False(B.Fenetre.GPModif.Enabled)
                        Assert.False(B.Fenetre.GPAdd.Enabled)
                    End Sub, AvecTable:=False)
    End Sub

    <Fact>
    Public Sub ParcourirLesBoites_AfficheOffsetNombreEtTextes_EtAvertitAuDelaDe8()
        Banc.Lancer(Sub(B)
                        ' Setting NumBox loads box 1 at once, from the second table entry: pointer
                        ' 0x08101100, count 3.
                        B.Fenetre.NumBox.Value = 1
                        Assert.Equal("101100", B.Fenetre.OffsetBoxTXT.Text)
                        Assert.Equal(3, B.Fenetre.NbChoixFORM.Value)
                        Assert.Equal({"Oui", "Non", "Bas"}, Lignes(B.Fenetre.ListeChoix))
                        ' Each choice's text pointer, shown without the 08 prefix; they are 4
                        ' bytes apart, as Banc packed the texts.
                        Assert.Equal({"102000", "102004", "102008"}, Lignes(B.Fenetre.OffsetTextes))
                        Assert.Empty(B.Messages)
                        B.Fenetre.NumBox.Value = 2
                        ' Box 2's count byte is 9, past the 8 choices the window shows, so exactly
                        ' one warning appears, yet the list still holds all 9 entries.
                        Assert.StartsWith("Attention, cette boîte contient plus de 8 choix possibles.", Assert.Single(B.Messages))
                        Assert.Equal(9, B.Fenetre.ListeChoix.Items.Count)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ChoisirUnChoix_AligneLesListesEtMarqueUnChampVide()
        Banc.Lancer(Sub(B)
                        Dim F As Principale = B.Fenetre
                        ' Selecting a row in one list selects the same row in the other and fills
                        ' both edit fields.
                        F.ListeChoix.SelectedIndex = 1
                        Assert.Equal(1, F.OffsetTextes.SelectedIndex)
                        Assert.Equal("102004", F.ModifOffsetTexte.Text)
                        Assert.Equal("Non", F.ModifTexte.Text)
                        Assert.True(F.ModifTextBouton.Enabled)
                        F.OffsetTextes.SelectedIndex = 0
                        Assert.Equal(0, F.ListeChoix.SelectedIndex)
                        Assert.Equal("Oui", F.ModifTexte.Text)
                        F.ModifTexte.Text = ""
                        Assert.Equal(Rouge, F.ModifTexte.BackColor)
                        Assert.False(F.ModifTextBouton.Enabled)
                        F.ModifTexte.Text = "Oui"
                        F.ModifOffsetTexte.SelectAll()
                        ' Only hex digits are kept, so "10g20g0" becomes "10200".
                        F.ModifOffsetTexte.Paste("10g20g0")
                        Assert.Equal("10200", F.ModifOffsetTexte.Text)
                        F.ModifOffsetTexte.Text = ""
                        Assert.Equal(Rouge, F.ModifOffsetTexte.BackColor)
                        Assert.False(F.ModifTextBouton.Enabled)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Enregistrer_EcritOffsetEtTexte_EtDemandeUnOffsetPourUnTextePlusLong()
        Banc.Lancer(Sub(B)
                        Dim F As Principale = B.Fenetre
                        ' Not longer than "Non": written at the offset typed.
                        F.ListeChoix.SelectedIndex = 1
                        ' Choice 1 is the second 8-byte entry at 0x101000, so its pointer sits at
                        ' 0x101008.
                        F.ModifOffsetTexte.Text = "103000"
                        F.ModifTexte.Text = "Oh"
                        F.ModifTextBouton.PerformClick()
                        Assert.Equal("0030100800000000", B.Lire(&H101008, 8))
                        ' The text goes to the offset typed, not to Non's old place at 0x102004.
                        Assert.Equal("C9DCFF", B.Lire(&H103000, 3))
                        Assert.Equal({"Oui", "Oh"}, Lignes(F.ListeChoix))
                        ' Longer than "Oui": a new offset is asked, with no alignment.
                        F.ListeChoix.SelectedIndex = 0
                        F.ModifTexte.Text = "Ouais"
                        ' Queued for the offset dialog that opens because "Ouais" (5) is longer
                        ' than "Oui" (3); 103011 is accepted because this dialog checks no
                        ' alignment.
                        B.Repondre("103011")
                        F.ModifTextBouton.PerformClick()
                        ' The pointer 0x08103011 is stored little-endian, as 11301008.
                        Assert.Equal("1130100800000000", B.Lire(&H101000, 8))
                        Assert.Equal("C9E9D5DDE7FF", B.Lire(&H103011, 6))
                        ' The old text at 0x102000 is left as it was.
                        Assert.Equal("C9E9DDFF", B.Lire(&H102000, 4))
                        ' A token takes one byte in the text picked as in the new one: "[m]Ok" is longer than "[m]".
                        F.ListeChoix.SelectedIndex = 1
                        F.ModifTexte.Text = "[m]"
                        ' "[m]" counts 1 against the current "Oh" (2), so no offset is asked and
                        ' nothing is queued.
                        F.ModifTextBouton.PerformClick()
                        F.ListeChoix.SelectedIndex = 1
                        F.ModifTexte.Text = "[m]Ok"
                        B.Repondre("103020")
                        ' Four saves give four confirmations, checked at the end.
                        F.ModifTextBouton.PerformClick()
                        Assert.Equal("B5C9DFFF", B.Lire(&H103020, 4))
                        Assert.Equal(Enumerable.Repeat("Les données du choix sélectionné ont été correctement modifiées.", 4), B.Messages)
                    End Sub)
    End Sub

    <Fact>
    Public Sub Enregistrer_CrochetsInconnus_DeviennentDesEspacesAvecUnSeulAvertissement()
        Banc.Lancer(Sub(B)
                        Dim F As Principale = B.Fenetre
                        F.ListeChoix.SelectedIndex = 0
                        F.ModifTexte.Text = "[fo]"
                        B.Repondre("103000")
                        F.ModifTextBouton.PerformClick()
                        ' Four characters give four bytes plus the closing one, written at the
                        ' offset given.
                        Assert.Equal("00DAE300FF", B.Lire(&H103000, 5))
                        ' One warning only, though the text has two brackets.
                        Assert.Single(B.Messages, Function(m) m.StartsWith("Attention, certains caractères utilisés ne sont pas pris en compte"))
                        ' "[o]" is no token: it takes 3 bytes, so "[o]N" is longer than "Non" and "Bas" after it stays.
                        F.ListeChoix.SelectedIndex = 1
                        F.ModifTexte.Text = "[o]N"
                        ' An offset is asked because 4 bytes exceed Non's 3.
                        B.Repondre("103010")
                        F.ModifTextBouton.PerformClick()
                        Assert.Equal("00E300C8FF", B.Lire(&H103010, 5))
                        ' Bas's text, right after Non's, is not overwritten.
                        Assert.Equal("BCD5E7FF", B.Lire(&H102008, 4))
                    End Sub)
    End Sub

    <Fact>
    Public Sub Repointer_CopieLaListeEtRedirigeLaBoite()
        Banc.Lancer(Sub(B)
                        B.Repondre("1C0000")
                        B.Fenetre.RepointOffsetBox.PerformClick()
                        ' Box 0's two choice entries are copied from 0x101000 to the offset given.
                        Assert.Equal("0020100800000000" & "0420100800000000", B.Lire(&H1C0000, 16))
                        ' Only the pointer in the table entry changes; the count byte 02 stays.
                        Assert.Equal("00001C0802000000", B.Lire(&H100000, 8))
                        Assert.Equal("1C0000", B.Fenetre.OffsetBoxTXT.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub ModifierLeNombreDeChoix_AjouteDesChoixPuisBaisseLeCompte()
        Banc.Lancer(Sub(B)
                        Dim F As Principale = B.Fenetre
                        F.NbChoixFORM.Value = 3
                        ' The first answer is where the choice list is copied, the second is the
                        ' text offset of the new choice, which here is Bas's text.
                        B.Repondre("1C0000", "102008")
                        F.ModifNbChoix.PerformClick()
                        Assert.Equal("0020100800000000" & "0420100800000000" & "0820100800000000", B.Lire(&H1C0000, 24))
                        ' The table entry now points to the copy, and the count byte is 03.
                        Assert.Equal("00001C0803000000", B.Lire(&H100000, 8))
                        Assert.Equal({"Oui", "Non", "Bas"}, Lignes(F.ListeChoix))
                        ' Lowering only rewrites the count byte.
                        F.NbChoixFORM.Value = 1
                        F.ModifNbChoix.PerformClick()
                        Assert.Equal("00001C0801000000", B.Lire(&H100000, 8))
                        ' Lowering the count leaves the third entry at 0x1C0010 in place.
                        Assert.Equal("0820100800000000", B.Lire(&H1C0010, 8))
                        Assert.Equal({"Oui"}, Lignes(F.ListeChoix))
                        ' A new choice at the end of the file reads as an empty text.
                        F.NbChoixFORM.Value = 2
                        ' The new choice points to 0x200000, one past the last byte of the
                        ' 0x200000-byte file, so its text reads as empty.
                        B.Repondre("1C0000", "200000")
                        F.ModifNbChoix.PerformClick()
                        Assert.Equal({"Oui", ""}, Lignes(F.ListeChoix))
                        ' Three changes give three confirmations.
                        Assert.Equal(Enumerable.Repeat("Le nombre de choix a correctement été modifié.", 3), B.Messages)
                    End Sub)
    End Sub

    <Fact>
    Public Sub AjouterDesBoites_CopieLaTableEtAjouteDesBoitesVides()
        Banc.Lancer(Sub(B)
                        B.Fenetre.NumNewBox.Value = 2
                        ' The first answer is the new place of the table, then one choice-list
                        ' offset for each new box.
                        B.Repondre("1E0000", "1E1000", "1E2000")
                        B.Fenetre.AjouterBoites.PerformClick()
                        ' The three old entries are copied, then two new ones are added with count
                        ' 0, pointing to 1E1000 and 1E2000.
                        Assert.Equal("0010100802000000" & "0011100803000000" & "0012100809000000" &
                                     "00101E0800000000" & "00201E0800000000", B.Lire(&H1E0000, 40))
                        ' The pointer at 0x9CB58 now leads to the copied table.
                        Assert.Equal("00001E08", B.Lire(&H9CB58, 4))
                        Assert.Equal("5 boîtes trouvées", B.Fenetre.NbBox.Text)
                        ' The window moves to the last new box, index 4.
                        Assert.Equal(4, B.Fenetre.NumBox.Value)
                        Assert.Equal("1E2000", B.Fenetre.OffsetBoxTXT.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub AjouterDesBoites_ApresRepointEtNombreModifie_GardeLesDeux()
        Banc.Lancer(Sub(B)
                        Dim F As Principale = B.Fenetre
                        F.NumBox.Value = 1
                        B.Repondre("1C0000")
                        F.RepointOffsetBox.PerformClick()
                        F.NbChoixFORM.Value = 2
                        F.ModifNbChoix.PerformClick()
                        B.Repondre("1E0000", "1E1000")
                        F.AjouterBoites.PerformClick()
                        ' Entry 1 sits at 0x1E0000 + 8 and keeps both the repointed list at 1C0000
                        ' and the count of 2.
                        Assert.Equal("00001C0802000000", B.Lire(&H1E0008, 8))
                    End Sub)
    End Sub

    <Fact>
    Public Sub AnnulerUneDemandeDOffset_LaisseLaRomIntacte()
        Banc.Lancer(Sub(B)
                        Dim F As Principale = B.Fenetre
                        Dim Avant() As Byte = File.ReadAllBytes(B.Fichier)
                        ' Enqueue is used because Repondre(Nothing) would pass Nothing as the
                        ' whole ParamArray.
                        B.Reponses.Enqueue(Nothing)
                        F.RepointOffsetBox.PerformClick()
                        F.NbChoixFORM.Value = 3
                        ' Each action's second dialog is cancelled after the first was answered,
                        ' yet the file must stay the same: nothing may be written before the last
                        ' offset is given.
                        B.Repondre("1C0000", Nothing)
                        F.ModifNbChoix.PerformClick()
                        B.Repondre("1E0000", Nothing)
                        F.AjouterBoites.PerformClick()
                        Assert.Equal(Avant, File.ReadAllBytes(B.Fichier))
                    End Sub)
    End Sub

    <Fact>
    Public Sub DialogueOffset_GardeLeHexaSur6ChiffresVerifieLAlignementEtValideParEntree()
        Banc.Lancer(Sub(B)
                        Dim R As New Repoint()
                        ' Listed in EnCours so the timer leaves this dialog to the test, while
                        ' still answering the message box it opens.
                        B.EnCours.Add(R)
                        ' NeedAlignement makes Valider require an offset ending in 0, 4, 8 or C.
                        NeedAlignement = True
                        R.Show()
                        ' Non-hex characters are dropped: "1g0z0x" gives "100".
                        R.TextboxOffset.Paste("1g0z0x")
                        Assert.Equal("100", R.TextboxOffset.Text)
                        R.TextboxOffset.SelectAll()
                        ' Seven digits are cut to the first six.
                        R.TextboxOffset.Paste("1234567")
                        Assert.Equal("123456", R.TextboxOffset.Text)
                        R.TextboxOffset.SelectAll()
                        R.TextboxOffset.Paste("12g34g5")
                        Assert.Equal("12345", R.TextboxOffset.Text)
                        R.TextboxOffset.Text = ""
                        R.Valider.PerformClick()
                        ' An empty offset turns the box red instead of closing it.
                        Assert.Equal(Rouge, R.TextboxOffset.BackColor)
                        R.TextboxOffset.Text = "1C0003"
                        R.Valider.PerformClick()
                        ' 1C0003 ends in 3, so exactly one warning appears.
                        Assert.Equal({"Cet offset doit se terminer par 0, 4, 8 ou C."}, B.Messages)
                        Assert.Equal("", OffsetRepoint)
                        ' OffsetRepoint stays unset and the dialog stays open, waiting for a valid
                        ' offset.
                        Assert.True(R.Visible)
                        R.TextboxOffset.Text = "1C0004"
                        ' OnKeyUp is protected, so reflection raises KeyUp with Enter, as a
                        ' keypress would.
                        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                            .Invoke(R.TextboxOffset, {New KeyEventArgs(Keys.Enter)})
                        ' Enter validates the aligned 1C0004 and stores it, as Valider does.
                        Assert.Equal("1C0004", OffsetRepoint)
                    End Sub, Ouvrir:=False)
    End Sub

End Class
