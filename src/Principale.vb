' Edits the multiple-choice boxes stored in a GBA ROM file. It reads the cartridge header to find
' where a pointer to the box table sits, follows that pointer to the table, and for each box
' follows a second pointer to a table of choices whose texts are decoded through the
' TableHex/TableNormale pair. Every file access goes through ReadHexTo, ReadTextTo or WriteHexTo,
' which open FileName, seek, act and close on each call, moving bytes as uppercase hex strings.
' Addresses travel as six-digit big-endian hex strings, which ConvertOffsetToStr turns into
' little-endian ROM bytes, adding a 08 high byte for pointers. Loading must run ChargerROM,
' GetRomHeader, then LoadTable, since each sets fields the next one reads. Every edit rewrites the
' ROM in place and then reruns NumBox_ValueChanged to reload the current box, and new locations
' for moved data come from the Repoint dialog through Repointage.
Imports System.Text.RegularExpressions
Imports MultiChoiceEditor.Module1

Public Class Principale

    ''' <summary>
    ''' Each I/O helper creates and closes its own stream and reader or writer in these shared
    ''' fields, so none stays open between calls.
    ''' </summary>
    Dim Stream As System.IO.FileStream
    Dim HexReader As System.IO.BinaryReader
    Dim HexWriter As System.IO.BinaryWriter
    Dim Reader As System.IO.StreamReader
    ''' <summary>
    ''' Path of the loaded ROM, set by ChargerROM and read by every I/O helper.
    ''' </summary>
    Dim FileName As String
    Dim FileLoad As Boolean = False
    ''' <summary>
    ''' Four-character game code from the cartridge header. GetLang reads its fourth character, and
    ''' GetRomHeader selects OffsetPointeurTable by it.
    ''' </summary>
    Dim HeaderRom As String
    ''' <summary>
    ''' Box table location as a six-digit big-endian hex string such as "1A2B3C"; each box entry is
    ''' 8 bytes from here.
    ''' </summary>
    Dim TableOffset As String
    ''' <summary>
    ''' The box table as LoadTable read it, 16 hex characters per box entry, so Len(Table) / 2 is
    ''' its size in bytes.
    ''' </summary>
    Dim Table As String = ""
    ''' <summary>
    ''' Location of the current box's choice table, decoded from the first three bytes of its box
    ''' entry.
    ''' </summary>
    Dim OffsetBox As String
    Dim NbChoix As Integer
    ''' <summary>
    ''' Hex of the current box's choice table, 16 characters per choice; it is copied whole when the
    ''' box is moved or grows.
    ''' </summary>
    Dim TablePointeursTextes As String
    ''' <summary>
    ''' Where the ROM stores the pointer to the box table; it is fixed per game code, while
    ''' TableOffset changes when AjouterBoites_Click moves the table.
    ''' </summary>
    Dim OffsetPointeurTable As String
    ''' <summary>
    ''' Byte length of the selected choice's text at selection time, the baseline that
    ''' ModifTextBouton_Click compares against.
    ''' </summary>
    Dim LenTexte As Integer
    ''' <summary>
    ''' Encoded bytes paired by position with TableNormale: entry n of one stands for entry n of the
    ''' other, for decoding and encoding alike.
    ''' </summary>
    Dim TableHex() As String = {"D5", "D6", "D7", "D8", "D9", "DA", "DB", "DC", _
                                "DD", "DE", "DF", "E0", "E1", "E2", "E3", "E4", _
                                "E5", "E6", "E7", "E8", "E9", "EA", "EB", "EC", _
                                "ED", "EE", "BB", "BC", "BD", "BE", "BF", "C0", _
                                "C1", "C2", "C3", "C4", "C5", "C6", "C7", "C8", _
                                "C9", "CA", "CB", "CC", "CD", "CE", "CF", "D0", _
                                "D1", "D2", "D3", "D4", "A1", "A2", "A3", "A4", _
                                "A5", "A6", "A7", "A8", "A9", "AA", "AB", "AC", _
                                "AD", "AE", "B1", "B2", "B5", "B6", "B7", "B8", _
                                "BA", "00", "1B", "16"}
    ''' <summary>
    ''' Characters for TableHex; each "[x]" entry is one token that takes one byte.
    ''' </summary>
    Dim TableNormale() As String = {"a", "b", "c", "d", "e", "f", "g", "h", _
                                    "i", "j", "k", "l", "m", "n", "o", "p", _
                                    "q", "r", "s", "t", "u", "v", "w", "x", _
                                    "y", "z", "A", "B", "C", "D", "E", "F", _
                                    "G", "H", "I", "J", "K", "L", "M", "N", _
                                    "O", "P", "Q", "R", "S", "T", "U", "V", _
                                    "W", "X", "Y", "Z", "0", "1", "2", "3", _
                                    "4", "5", "6", "7", "8", "9", "!", "?", _
                                    ".", "-", "[<]", "[>]", "[m]", "[f]", "[$]", ",", _
                                    "/", " ", "é", "à"}
    ''' <summary>
    ''' The five "[x]" tokens of TableNormale. Encoding and LongueurEnOctets both use it, so a token
    ''' counts as the one byte that it is written as.
    ''' </summary>
    Const RegexJetons As String = "\[(<|>|m|f|\$)\]"

    ''' <summary>
    ''' The number of bytes that EncryptageTexte writes for Texte before FF: "[m]ok" gives 3.
    ''' </summary>
    Public Function LongueurEnOctets(ByVal Texte As String) As Integer
        Return Len(Regex.Replace(Texte, RegexJetons, "A"))
    End Function

    ''' <summary>
    ''' Shows the open dialog. If a ROM is already loaded and the dialog is cancelled, FileName is
    ''' restored and True is returned, so the same ROM is read again; with no ROM loaded, a cancel
    ''' returns False.
    ''' </summary>
    Public Function ChargerROM() As Boolean
        'Initialise un objet de type OpenFileDialog
        Dim dlg As New OpenFileDialog
        Dim SavFileName As String

        Dim ext As String = "gba"

        'Initialisation la boite de dialogue d'ouverture de fichier image
        dlg.AddExtension = True
        dlg.DefaultExt = "*." + ext
        dlg.Filter = "GameBoy Advanced Rom (*." + ext + ")|" + "*." + ext
        dlg.FilterIndex = 0
        dlg.Multiselect = False
        dlg.Title = "Chargement d'une ROM " + "GBA..."

        'Affichage le dialog
        dlg.ShowDialog()

        'Si appuie bouton  alors charge new image
        SavFileName = FileName
        FileName = dlg.FileName
        If FileLoad = True Then
            If FileName = "" Then FileName = SavFileName
            Return True
        Else
            If FileName <> "" Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the bytes as uppercase hex with no separators, two characters per byte, so Taille 3
    ''' gives six characters. Near the end of the file fewer bytes come back, and past it the result
    ''' is empty, which DecryptageTexte treats as a terminator.
    ''' </summary>
    Public Function ReadHexTo(ByVal DecimalPos As Integer, ByVal Taille As Integer) As String
        Dim bArr(Taille) As Byte
        Dim strHex As String

        Stream = New System.IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        HexReader = New System.IO.BinaryReader(Stream)
        HexReader.BaseStream.Seek(DecimalPos, System.IO.SeekOrigin.Begin)
        bArr = HexReader.ReadBytes(Taille)
        strHex = BitConverter.ToString(bArr).Replace("-", "")

        HexReader.Close()
        Stream.Close()

        Return strHex

    End Function

    ''' <summary>
    ''' Reads Taille characters through a StreamReader at a byte position; GetRomHeader uses it for
    ''' the header's text fields.
    ''' </summary>
    Public Function ReadTextTo(ByVal DecimalPos As Integer, ByVal Taille As Integer) As String
        Dim Arr(Taille - 1) As Char
        Dim strTxt As String

        Stream = New System.IO.FileStream(FileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Reader = New System.IO.StreamReader(Stream)
        Reader.BaseStream.Seek(DecimalPos, System.IO.SeekOrigin.Begin)
        Reader.Read(Arr, 0, Taille)

        strTxt = New String(Arr)
        Reader.Close()
        Stream.Close()

        Return strTxt

    End Function

    ''' <summary>
    ''' Overwrites gByte at DecimalPos in place; the file only grows if the write runs past its end.
    ''' </summary>
    Public Function WriteHexTo(ByVal DecimalPos As Integer, ByVal gByte() As Byte) As String
        Stream = New System.IO.FileStream(FileName, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
        HexWriter = New System.IO.BinaryWriter(Stream)
        HexWriter.BaseStream.Seek(DecimalPos, System.IO.SeekOrigin.Begin)
        HexWriter.Write(gByte)
        HexWriter.Close()
        Stream.Close()

        Return "Les valeurs ont été modifié avec succès."
    End Function

    ''' <summary>
    ''' Turns a hex string into bytes two digits at a time, so "0A1B" gives 0A, 1B. A single digit
    ''' is padded first, so Hex(5) = "5" becomes the one byte 05.
    ''' </summary>
    Public Function StrToByte(ByVal Valeur As String) As Byte()
        If Len(Valeur) = 1 Then
            'Si la longueur du paramètre valeur équivaut à 1...
            Valeur = 0 & Valeur
            'On ajoute un O au paramètre valeur
        End If
        Dim result(((Valeur.Length - 1) \ 2)) As Byte
        'Obtient le nombre d'octets contenus dans le tableau result
        Dim octets As Integer = (Valeur.Length / 2)
        'Mémorisation du nombre d'octets
        Dim t As Integer
        Dim index As Integer
        For index = 0 To Valeur.Length - 1 Step 2
            'Parcour le tableau "valeur" en passant de 2 en 2
            result(t) = Convert.ToByte(Valeur(index) & Valeur(index + 1), 16)
            'Le tableau result reçoit deux caractères de "valeur"
            t = t + 1
            'Incrémentation de t
        Next
        'Fin de la boucle
        Return result
    End Function

    ''' <summary>
    ''' Pads the address to six hex digits and reverses its three bytes, turning a big-endian string
    ''' into the ROM's little-endian order and back: "1A2B3C" gives "3C2B1A". With estPointeur a 08
    ''' high byte is added, giving "3C2B1A08", a four-byte pointer into the GBA's ROM area at
    ''' 0x08000000.
    ''' </summary>
    Public Function ConvertOffsetToStr(ByVal offset As String, Optional ByVal estPointeur As Boolean = False) As String
        Dim OffsetStr = ""

        While (Len(offset) < 6)
            offset = "0" + offset
        End While

        OffsetStr = offset.Substring(4, 2)
        OffsetStr = OffsetStr + offset.Substring(2, 2)
        OffsetStr = OffsetStr + offset.Substring(0, 2)
        If estPointeur = True Then
            OffsetStr = OffsetStr + "08"
        End If
        Return OffsetStr
    End Function

    ''' <summary>
    ''' Filters a box's text as it is typed: it uppercases, drops every character that is not a hex
    ''' digit, cuts the result to six digits and writes it back. The caret moves back one when the
    ''' text got shorter, which keeps it in place after a single rejected keystroke.
    ''' </summary>
    Public Function ValidOffset(ByVal TextBox As TextBox) As String
        Dim CaractereSuppr As String
        Dim TexteOriginal As String = TextBox.Text.ToUpper
        Dim TexteCorrige As String = TexteOriginal
        Dim PositionCursor As Integer = TextBox.SelectionStart
        Dim LenTexteOriginal As Integer = Len(TextBox.Text)
        ' Each character is tested on its own, and a single character matches only when it is 0-9
        ' or A-F.
        Dim RegexAutorize As String = "^A|B|C|D|E|F|[0-9]$"
        Dim i As Integer

        For i = 0 To Len(TexteOriginal) - 1

            CaractereSuppr = TexteOriginal.Substring(i, 1)
            If Not Regex.IsMatch(CaractereSuppr, RegexAutorize) Then
                TexteCorrige = TexteCorrige.Replace(CaractereSuppr, "")
            End If

        Next

        If Len(TexteCorrige) > 6 Then
            TexteCorrige = TexteCorrige.Substring(0, 6)
        End If

        TextBox.Text = TexteCorrige

        If LenTexteOriginal > Len(TextBox.Text) Then
            PositionCursor = PositionCursor - 1
        End If

        TextBox.SelectionStart = PositionCursor
        Return TexteCorrige

    End Function

    ''' <summary>
    ''' Sums digit values by powers of 16 from the right, so "1F" gives 15 + 1 * 16 = 31. A non-hex
    ''' character resets the total to 0 and ends the loop, so "G1" gives 0.
    ''' </summary>
    Public Function ConvertHexToDec(ByVal chaine_hexa As String) As Integer
        Dim valeur, A As String
        Dim nb As Integer
        Dim exp As Integer
        Dim temp_total As Integer
        temp_total = 0
        valeur = "0123456789ABCDEF"
        For exp = Len(chaine_hexa) To 1 Step -1
            A = Mid(chaine_hexa, exp, 1)
            nb = InStr(valeur, UCase(A)) - 1
            If nb >= 0 Then
                temp_total = temp_total + nb * 16 ^ (Len(chaine_hexa) - exp)
            Else
                temp_total = 0
                exp = 0
            End If
        Next
        Return temp_total
    End Function

    ''' <summary>
    ''' Uses the fourth character of HeaderRom rather than its argument, so HeaderRom must be set
    ''' first; F and E are the only codes recognised.
    ''' </summary>
    Public Function GetLang(ByVal CodeROM As String) As String
        CodeROM = HeaderRom.Substring(3, 1)
        Select Case CodeROM
            Case "F"
                Return "Français"
            Case "E"
                Return "Anglais"
            Case Else
                Return "Erreur"
        End Select
    End Function

    ''' <summary>
    ''' Reads the game code at 0xAC and the 12-character title at 0xA0 of the GBA cartridge header,
    ''' then picks where the box table pointer sits for that code. The String result "True" or
    ''' "False" is converted back to Boolean by the If in Ouvrir_Click.
    ''' </summary>
    Public Function GetRomHeader() As String
        Dim valid As Boolean = True

        HeaderRom = ReadTextTo(Convert.ToInt64("AC", 16), 4)
        CodeROM.Text = HeaderRom
        HeaderRom = CodeROM.Text

        NomROM.Text = ReadTextTo(Convert.ToInt64("A0", 16), 12)

        LangueROM.Text = GetLang(HeaderRom)

        'Définition de l'Offset de la table des pointeurs selon la ROM
        Select Case HeaderRom
            ' Each supported game code has its own location for the table pointer; any other code
            ' disables both edit groups and stops loading.
            Case "BPRF"
                OffsetPointeurTable = "09CCFC"
            Case "BPGF"
                OffsetPointeurTable = "09CCD0"
            Case "AXVF"
                OffsetPointeurTable = "0B52DC"
            Case "AXPF"
                OffsetPointeurTable = "0B52DC"
            Case "BPEF"
                OffsetPointeurTable = "0E1C30"
            Case "BPRE"
                OffsetPointeurTable = "09CB58"
            Case "BPGE"
                OffsetPointeurTable = "09CB2C"
            Case "AXVE"
                OffsetPointeurTable = "0B50A0"
            Case "AXPE"
                OffsetPointeurTable = "0B50A0"
            Case "BPEE"
                OffsetPointeurTable = "0E1FB8"
            Case Else
                GPModif.Enabled = False
                GPAdd.Enabled = False
                MsgBox("Cette ROM n'est pas supportée par le logiciel." + Chr(13) + _
                                         "Seules les versions françaises et anglaises sont supportées.", _
                                         MsgBoxStyle.Exclamation)
                valid = False
                Return False
        End Select

        If valid = True Then
            GPModif.Enabled = True
            GPAdd.Enabled = True
            ' The three low bytes of the pointer are read and byte-reversed to give TableOffset in
            ' big-endian form.
            TableOffset = ConvertOffsetToStr(ReadHexTo(Convert.ToInt64(OffsetPointeurTable, 16), 3))

        End If

        Return True

    End Function

    ''' <summary>
    ''' Stops at the first entry that does not match, so the table is the run of valid entries from
    ''' TableOffset, and that count is shown on the form.
    ''' </summary>
    Public Function LoadTable() As Boolean
        Dim strHex As String
        Dim i As Integer
        Dim Trouve As Boolean
        Dim maxi As Integer
        ' Entry form: three address bytes, the 08 pointer byte, one choice-count byte, then three
        ' zero bytes. The end of the file also stops the scan, because a short string cannot
        ' match.
        Dim pattern As String = "^([A-F]|[0-9]){6}08([A-F]|[0-9]){2}0{6}$"

        Table = "" 'Initialisation de la table (reset)

        'Passe en revue chaque pointeurs de la table jusqu'à rencontrer un pointeur non valide
        i = 0
        Trouve = True
        While Trouve
            strHex = ReadHexTo(Convert.ToInt64(TableOffset, 16) + (i * 8), 8) 'On test chaque pointeur par bloc de 8 octets
            Trouve = Regex.IsMatch(strHex, pattern) 'Renvoi True si le pointeur testé est valide

            If Trouve Then 'Si oui, on l'ajoute à la table
                Table = Table + strHex
                i = i + 1
            End If
        End While

        maxi = 0 'Initialisation de la variable maximum
        If i = 0 Then 'Erreur si pas de box trouvés
            MsgBox("Erreur lors du chargement de la table.", MsgBoxStyle.Critical)
            GPModif.Enabled = False
            GPAdd.Enabled = False
        Else
            GPModif.Enabled = True
            GPAdd.Enabled = True
            NumBox.Value = 0
            OffsetTable.Text = TableOffset
            NbBox.Text = i & " boîtes trouvées" 'Affiche le nombre de box trouvées
            NumBox.Maximum = i - 1 'Définie le maximum du numbox
            ' Called directly because setting NumBox.Value to 0 raises no ValueChanged when it is
            ' already 0, and the first box must still be shown.
            NumBox_ValueChanged(Nothing, Nothing)
        End If

        Return True

    End Function

    ''' <summary>
    ''' The decoded character is appended at the top of the next pass, so the FF terminator is never
    ''' added. Bytes missing from TableHex decode as the character paired with "00". The end of the
    ''' file ends the text as FF does.
    ''' </summary>
    Public Function DecryptageTexte(ByVal OffsetTexte As String) As String
        Dim TexteDecrypte As String = ""
        Dim ValOctet As String = ""
        Dim encours As Boolean = True
        Dim i As Integer = 0

        While encours
            TexteDecrypte = TexteDecrypte + ValOctet
            ' One byte per call, so each character opens the file again; i counts bytes from
            ' OffsetTexte.
            ValOctet = ReadHexTo(Convert.ToInt64(OffsetTexte, 16) + i, 1)
            If ValOctet = "FF" Or ValOctet = "" Then
                encours = False
            ElseIf Array.IndexOf(TableHex, ValOctet) = -1 Then
                ValOctet = "00"
                ValOctet = TableNormale(Array.IndexOf(TableHex, ValOctet))
            Else

                ValOctet = TableNormale(Array.IndexOf(TableHex, ValOctet))

            End If
            i = i + 1
        End While

        Return TexteDecrypte
    End Function

    ''' <summary>
    ''' Builds the hex of the text's bytes with a trailing FF terminator. Any character missing from
    ''' TableNormale, including a "[" that does not start a token, is encoded as a space, and one
    ''' warning is shown afterwards.
    ''' </summary>
    Public Function EncryptageTexte(ByVal Texte As String) As String
        Dim Caractere As String
        Dim CaractereValide As Boolean = True
        Dim CodeHex As String
        Dim TexteCrypte As String = ""
        Dim i As Integer

        Dim CaractereRegex As String
        For i = 0 To Len(Texte) - 1

            Caractere = Texte.Substring(i, 1)
            ' A "[" followed by at least two more characters is tested as a three-character token;
            ' shorter tails fall to the lookup below and become a space.
            If Caractere = "[" And i + 3 <= Len(Texte) Then
                CaractereRegex = Texte.Substring(i, 3)
                If Regex.IsMatch(CaractereRegex, RegexJetons) Then
                    Caractere = CaractereRegex
                    ' Skips the token's last two characters, and the For loop adds the third step,
                    ' so "[m]ok" emits three bytes plus FF.
                    i = i + 2
                Else
                    CaractereValide = False
                    Caractere = " "
                End If
            ElseIf Array.IndexOf(TableNormale, Caractere) = -1 Then
                CaractereValide = False
                Caractere = " "
            End If

            CodeHex = TableHex(Array.IndexOf(TableNormale, Caractere))
            TexteCrypte = TexteCrypte & CodeHex
        Next
        TexteCrypte = TexteCrypte & "FF"
        If CaractereValide = False Then
            MsgBox("Attention, certains caractères utilisés ne sont pas pris en compte par le logiciel." & Chr(13) & "Ils ont automatiquement été remplacés par des espaces.", MsgBoxStyle.Exclamation)
        End If
        Return TexteCrypte
    End Function

    ''' <summary>
    ''' Shows the Repoint dialog for the named item. Callers then read the chosen offset from
    ''' OffsetRepoint and treat an empty value as cancelled; Alignement is passed on through
    ''' NeedAlignement, and the result is always True.
    ''' </summary>
    Public Function Repointage(ByVal ToRepoint As String, Optional ByVal Alignement As Boolean = True) As Boolean
        'Mettre à jour la boite de DiaLog pour l'offset qu'on modifie :
        Repoint.LabelConsigne.Text = "Entrez le nouvel offset " + ToRepoint

        'Indique si l'offset doit être aligné ou non
        NeedAlignement = Alignement

        'Vérifie que l'offset est correct et trouve une nouvelle place
        Repoint.ShowDialog()

        Return True

    End Function

    Private Sub Principale_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Runs ChargerROM, GetRomHeader and LoadTable in that order, stopping when no file is chosen
    ''' or the game code is unsupported.
    ''' </summary>
    Private Sub Ouvrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ouvrir.Click

        FileLoad = ChargerROM()
        If FileLoad = True Then
            If GetRomHeader() Then
                LoadTable()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Reloads the selected box. Its 8-byte entry at TableOffset + NumBox * 8 gives the choice
    ''' table location (first three bytes) and the choice count (fifth byte), and each 8-byte choice
    ''' entry then gives a text location that is decoded. The editing controls are reset, so any
    ''' selected choice is cleared.
    ''' </summary>
    Private Sub NumBox_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumBox.ValueChanged
        Dim strHexPointeur As String
        Dim X As Integer
        ' Choice entry form: three address bytes, 08, then four zero bytes.
        Dim pattern As String = "^([A-F]|[0-9]){6}080{8}"
        Dim OffsetTexte As String

        'Affichage de l'offsetbox
        strHexPointeur = ReadHexTo(Convert.ToInt64(TableOffset, 16) + (NumBox.Value * 8), 8)
        OffsetBox = strHexPointeur.Substring(0, 6)
        OffsetBox = ConvertOffsetToStr(OffsetBox, False)
        OffsetBoxTXT.Text = OffsetBox

        'Affichage des nombres de choix
        NbChoix = ConvertHexToDec(strHexPointeur.Substring(8, 2))
        NbChoixFORM.Text = NbChoix
        ' Only warns; the choices are still read.
        If NbChoix > 8 Then
            MsgBox("Attention, cette boîte contient plus de 8 choix possibles." & Chr(13) & "Ceci va provoquer un problème d'affichage." & Chr(13) & Chr(13) & "Vous devriez changer ce nombre.", MsgBoxStyle.Exclamation)
        End If

        'Réinitialisation des entrées de textes
        ModifTexte.Enabled = False
        ModifOffsetTexte.Enabled = False
        CaracteresSpeciauxBouton.Enabled = False
        ModifTextBouton.Enabled = False
        ListeChoix.Items.Clear()
        OffsetTextes.Items.Clear()

        'Affichage de la listte des choix
        TablePointeursTextes = ReadHexTo(Convert.ToInt64(OffsetBox, 16), NbChoix * 8)
        ' NbChoix * 8 bytes give NbChoix * 16 hex characters, so entry X starts at X * 16.
        For X = 0 To NbChoix - 1

            strHexPointeur = TablePointeursTextes.Substring(X * 16, 16)
            ' A malformed entry ends the list at that choice, and earlier choices stay shown.
            If Not Regex.IsMatch(strHexPointeur, pattern) Then
                MsgBox("Erreur lors du chargement des choix." & Chr(13) & Chr(13) & "L'erreur est survenue au choix n°" & X + 1 & ".", MsgBoxStyle.Critical)
                Exit For
            End If

            OffsetTexte = TablePointeursTextes.Substring(X * 16, 6)
            OffsetTexte = ConvertOffsetToStr(OffsetTexte, False)

            ' Both lists are filled in the same order, so a row index names the same choice in
            ' each.
            ListeChoix.Items.Add(DecryptageTexte(OffsetTexte))
            OffsetTextes.Items.Add(OffsetTexte)
        Next
        ModifTexte.Text = ""
        ModifOffsetTexte.Text = ""
        ModifNbChoix.Enabled = False
    End Sub

    ''' <summary>
    ''' Keeps both lists on the same row, loads the choice into the edit boxes and records LenTexte
    ''' as the baseline before any edit.
    ''' </summary>
    Private Sub ListeChoix_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListeChoix.SelectedIndexChanged
        OffsetTextes.SelectedIndex = ListeChoix.SelectedIndex
        ModifTexte.Text = ListeChoix.SelectedItem
        ModifOffsetTexte.Text = OffsetTextes.SelectedItem
        LenTexte = LongueurEnOctets(ModifTexte.Text)
        If ListeChoix.SelectedIndex >= 0 Then
            ModifTexte.Enabled = True
            ModifOffsetTexte.Enabled = True
            CaracteresSpeciauxBouton.Enabled = True
        Else
            ModifTexte.Enabled = False
            ModifOffsetTexte.Enabled = False
            CaracteresSpeciauxBouton.Enabled = False
        End If
    End Sub

    Private Sub OffsetTextes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OffsetTextes.SelectedIndexChanged
        ListeChoix.SelectedIndex = OffsetTextes.SelectedIndex
        ModifTexte.Text = ListeChoix.SelectedItem
        ModifOffsetTexte.Text = OffsetTextes.SelectedItem
        LenTexte = LongueurEnOctets(ModifTexte.Text)
        If ListeChoix.SelectedIndex >= 0 Then
            ModifTexte.Enabled = True
            ModifOffsetTexte.Enabled = True
            CaracteresSpeciauxBouton.Enabled = True
        Else
            ModifTexte.Enabled = False
            ModifOffsetTexte.Enabled = False
            CaracteresSpeciauxBouton.Enabled = False
        End If
    End Sub

    Private Sub OffsetBoxTXT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OffsetBoxTXT.TextChanged
        ValidOffset(sender)
    End Sub

    ''' <summary>
    ''' After filtering, the write button is enabled only when both the offset and the text are
    ''' non-empty; an empty field with a choice selected is tinted red.
    ''' </summary>
    Private Sub ModifOffsetTexte_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifOffsetTexte.TextChanged
        ValidOffset(sender)
        If Len(sender.Text) > 0 Then
            sender.BackColor = Color.White
            If Len(ModifTexte.Text) > 0 Then
                ModifTextBouton.Enabled = True
            Else
                ModifTextBouton.Enabled = False
            End If
        Else
            If ListeChoix.SelectedIndex >= 0 Then
                sender.BackColor = Color.FromArgb(255, 125, 125)
                ModifTextBouton.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors ModifOffsetTexte_TextChanged for the text field.
    ''' </summary>
    Private Sub ModifTexte_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifTexte.TextChanged
        If Len(sender.Text) > 0 Then
            sender.BackColor = Color.White
            If Len(ModifOffsetTexte.Text) > 0 Then
                ModifTextBouton.Enabled = True
            Else
                ModifTextBouton.Enabled = False
            End If
        Else
            If ListeChoix.SelectedIndex >= 0 Then
                sender.BackColor = Color.FromArgb(255, 125, 125)
                ModifTextBouton.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the current choice table to the chosen location and points the box entry there. Only
    ''' the entry's first four bytes are rewritten, so the count byte and the zeros after it stay.
    ''' </summary>
    Private Sub RepointOffsetBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepointOffsetBox.Click
        Repointage("de la boîte")

        If Len(OffsetRepoint) > 0 Then
            OffsetBox = OffsetRepoint
            WriteHexTo(Convert.ToInt64(OffsetBox, 16), StrToByte(TablePointeursTextes))
            Dim OffsetBoxInTable As Integer = Convert.ToInt64(TableOffset, 16) + NumBox.Value * 8
            Dim NewOffsetBox As String = ConvertOffsetToStr(OffsetBox, True)
            WriteHexTo(OffsetBoxInTable, StrToByte(NewOffsetBox))
            NumBox_ValueChanged(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' The apply button is live only while the shown count differs from the one read from the ROM.
    ''' </summary>
    Private Sub NbChoixFORM_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NbChoixFORM.ValueChanged
        If NbChoixFORM.Value <> NbChoix Then
            ModifNbChoix.Enabled = True
        Else
            ModifNbChoix.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Raising the count moves the box: after choosing its new location, one text location is asked
    ''' for each added choice, and a cancel at any step writes nothing. Lowering or keeping the
    ''' count rewrites only the count byte, leaving the existing choice entries in place.
    ''' </summary>
    Private Sub ModifNbChoix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifNbChoix.Click
        Dim NewChoix As Integer
        Dim NewChoixTables() As String
        Dim OffsetBoxInTable As Integer
        Dim NewOffsetBox As String
        Dim i As Integer
        Dim ReussieChoix As Boolean
        Dim NvChoix As String


        If NbChoixFORM.Value > NbChoix Then

            NewChoix = NbChoixFORM.Value - NbChoix
            Repointage("de la boîte")

            ReussieChoix = True

            If Len(OffsetRepoint) > 0 Then
                OffsetBox = OffsetRepoint
                ReDim NewChoixTables(NewChoix - 1)
                For i = 0 To NewChoix - 1
                    Repointage("du nouveau choix n°" & i + 1, False)
                    If Len(OffsetRepoint) > 0 Then
                        NewChoixTables(i) = OffsetRepoint
                    Else
                        ReussieChoix = False
                        Exit For
                    End If
                Next

                If ReussieChoix = True Then

                    For Each NvChoix In NewChoixTables
                        ' Each added entry is the four-byte pointer followed by four zero bytes,
                        ' 16 hex characters, the form NumBox_ValueChanged checks.
                        TablePointeursTextes = TablePointeursTextes + ConvertOffsetToStr(NvChoix, True) + "00000000"
                    Next

                    WriteHexTo(Convert.ToInt64(OffsetBox, 16), StrToByte(TablePointeursTextes))
                    OffsetBoxInTable = Convert.ToInt64(TableOffset, 16) + NumBox.Value * 8
                    NewOffsetBox = ConvertOffsetToStr(OffsetBox, True)
                    WriteHexTo(OffsetBoxInTable, StrToByte(NewOffsetBox))
                    ' The count byte is at +4 in the box entry: Hex(10) = "A", which StrToByte
                    ' pads to the single byte 0A.
                    WriteHexTo(OffsetBoxInTable + 4, StrToByte(Hex(NbChoixFORM.Value)))
                    ModifNbChoix.Enabled = False
                    MsgBox("Le nombre de choix a correctement été modifié.", MsgBoxStyle.Information)
                    NumBox_ValueChanged(Nothing, Nothing)
                End If
            End If
        Else
            OffsetBoxInTable = Convert.ToInt64(TableOffset, 16) + NumBox.Value * 8
            WriteHexTo(OffsetBoxInTable + 4, StrToByte(Hex(NbChoixFORM.Value)))
            ModifNbChoix.Enabled = False
            MsgBox("Le nombre de choix a correctement été modifié.", MsgBoxStyle.Information)
            NumBox_ValueChanged(Nothing, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Hands the text and caret to the Caracteres dialog through TexteEC and TexteECPos and takes
    ''' the text back; the caret lands three characters further on, the length of each "[x]" token.
    ''' </summary>
    Private Sub CaracteresSpeciauxBouton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CaracteresSpeciauxBouton.Click
        TexteEC = ModifTexte.Text
        TexteECPos = ModifTexte.SelectionStart
        Caracteres.ShowDialog()
        ModifTexte.Text = TexteEC
        ModifTexte.Focus()
        ModifTexte.Select(TexteECPos + 3, 0)

    End Sub

    ''' <summary>
    ''' LenTexte is the length of the text when the choice was picked. Each "[x]" token, in it and in
    ''' the new text, counts as one character, as it takes one byte, so "[m]ok" counts as 3. Text
    ''' longer than that baseline gets a new location; shorter or equal text is written over the old
    ''' bytes.
    ''' </summary>
    Private Sub ModifTextBouton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModifTextBouton.Click

        'Taille de toutes les régions "[<]", "[>]", "[m]", "[f]", "[$]" (tailles identiques à la longueur du texte affiché sur le formulaire)
        'Si la taille du texte que l'on veut modif est supérieure à la taille du texte original, ça plante le jeu.
        Dim SelectedChoix As Integer = ListeChoix.SelectedIndex
        Dim PointeurDoitEtreModif As Integer = Convert.ToInt64(OffsetBox, 16) + (SelectedChoix * 8)
        Dim NewOffsetText As String = ModifOffsetTexte.Text
        ' The pointer is written before the length check, as three bytes without the 08 byte, so
        ' the 08 already at +3 stays.
        WriteHexTo(PointeurDoitEtreModif, StrToByte(ConvertOffsetToStr(NewOffsetText, False)))

        ' A longer text moves to a location chosen without alignment, and the pointer is rewritten
        ' to it, while a cancel leaves only the first pointer write done. Equal or shorter text is
        ' written at the typed offset, which the pointer already names.
        If LongueurEnOctets(ModifTexte.Text) > LenTexte Then
            Repointage("du texte", False)
            If Len(OffsetRepoint) > 0 Then
                NewOffsetText = OffsetRepoint
                'MODIF POINTEUR TEXTE AVEC NOUVEL OFFSET ICI
                WriteHexTo(PointeurDoitEtreModif, StrToByte(ConvertOffsetToStr(NewOffsetText, False)))
                'ECRITURE DU TEXTE
                WriteHexTo(Convert.ToInt64(NewOffsetText, 16), StrToByte(EncryptageTexte(ModifTexte.Text)))
                LenTexte = Len(ModifTexte.Text)
                ModifTextBouton.Enabled = False
                NumBox_ValueChanged(Nothing, Nothing)
                MsgBox("Les données du choix sélectionné ont été correctement modifiées.", MsgBoxStyle.Information)
            End If
        Else
            'ECRITURE DU TEXTE
            WriteHexTo(Convert.ToInt64(NewOffsetText, 16), StrToByte(EncryptageTexte(ModifTexte.Text)))
            LenTexte = Len(ModifTexte.Text)
            ModifTextBouton.Enabled = False
            NumBox_ValueChanged(Nothing, Nothing)
            MsgBox("Les données du choix sélectionné ont été correctement modifiées.", MsgBoxStyle.Information)
        End If

    End Sub

    ''' <summary>
    ''' Adds NumNewBox.Value boxes by moving the whole box table to a chosen location and appending
    ''' one entry per new box, asking for each box's choice table location.
    ''' </summary>
    Private Sub AjouterBoites_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AjouterBoites.Click
        Dim i As Decimal
        Dim NouvelleTableOffset As String
        Dim NewTableTempo As String
        Dim NewBox As String
        Dim NouvelleBoxReussie As Boolean

        ' The existing table, as the ROM holds it now, is always copied to a new location, and the
        ' new boxes are appended after it.
        Repointage("de la nouvelle table")
        NouvelleBoxReussie = True
        ' Len(Table) / 2 is the byte size LoadTable found, so the copy ends at the last valid
        ' entry.
        NewTableTempo = ReadHexTo(Convert.ToInt64(TableOffset, 16), Len(Table) / 2)
        If Len(OffsetRepoint) > 0 Then
            NouvelleTableOffset = OffsetRepoint

            For i = 0 To NumNewBox.Value - 1
                Repointage("de la nouvelle boîte n°" & i + 1)
                If Len(OffsetRepoint) > 0 Then
                    NewBox = OffsetRepoint
                    ' Pointer with a 08 high byte, then a zero count byte and three zero bytes, so
                    ' the new box matches LoadTable's entry form with no choices.
                    NewTableTempo = NewTableTempo & ConvertOffsetToStr(NewBox, True) & "00000000"
                Else
                    NouvelleBoxReussie = False
                    Exit For
                End If
            Next

            ' Nothing is written unless every new box got a location.
            If NouvelleBoxReussie = True Then

                Table = NewTableTempo
                TableOffset = NouvelleTableOffset
                WriteHexTo(Convert.ToInt64(NouvelleTableOffset, 16), StrToByte(Table))
                ' The game's table pointer is redirected to the new table as a four-byte pointer
                ' before LoadTable rescans from there.
                WriteHexTo(Convert.ToInt64(OffsetPointeurTable, 16), StrToByte(ConvertOffsetToStr(TableOffset, True)))

                LoadTable()
                ' Selects the last box, the final new one.
                NumBox.Value = NumBox.Maximum
                NumNewBox.Value = 1
                MsgBox("Le nombre de boîtes a correctement été modifié.", MsgBoxStyle.Information)
            End If
        End If

    End Sub

    Private Sub Apropos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Apropos.Click
        About.ShowDialog()

    End Sub

    Private Sub MenuOuvrir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuOuvrir.Click
        Ouvrir_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' End stops the process at once, without the usual form closing events.
    ''' </summary>
    Private Sub MenuQuitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuQuitter.Click
        End
    End Sub

End Class
