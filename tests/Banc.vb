Imports System.IO
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test bench: a made-up ROM file, the main window shown on a thread of its own, and a timer that
''' answers the modal dialogs as a user would. Repoint, Caracteres and the open-file dialog take the
''' next answer in Reponses (Nothing closes the dialog without a pick); message boxes and
''' About are noted in Messages and closed.
''' </summary>
Public Class Banc

    Public ReadOnly Fichier As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".gba")
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Reponses As New Queue(Of String)
    Public Fenetre As Principale
    ''' <summary>Dialogs being answered, by the timer or by the test itself: the timer leaves them alone.</summary>
    Public ReadOnly EnCours As New List(Of Form)
    Private WithEvents Minuterie As New System.Windows.Forms.Timer With {.Interval = 50}

    ''' <summary>
    ''' Box 0 holds Oui and Non, box 1 Oui, Non and Bas, box 2 nine choices (past the 8 that the
    ''' window shows). The rest of the file is FF, as free space in a ROM.
    ''' </summary>
    Public Sub New(ByVal Code As String, ByVal AvecTable As Boolean)
        Dim Rom(&H1FFFFF) As Byte
        For i As Integer = 0 To Rom.Length - 1
            Rom(i) = &HFF
        Next
        Text.Encoding.ASCII.GetBytes("MULTICHOIX  " & Code).CopyTo(Rom, &HA0)
        Poser(Rom, &H9CB58, "00001008")
        If AvecTable Then
            Poser(Rom, &H100000, "0010100802000000" & "0011100803000000" & "0012100809000000")
            Poser(Rom, &H101000, "0020100800000000" & "0420100800000000")
            Poser(Rom, &H101100, "0020100800000000" & "0420100800000000" & "0820100800000000")
            For i As Integer = 0 To 8
                Poser(Rom, &H101200 + i * 8, "0020100800000000")
            Next
            Poser(Rom, &H102000, "C9E9DDFF" & "C8E3E2FF" & "BCD5E7FF")
        End If
        File.WriteAllBytes(Fichier, Rom)
    End Sub

    Private Shared Sub Poser(ByVal Rom() As Byte, ByVal Offset As Integer, ByVal Hex As String)
        For i As Integer = 0 To Hex.Length \ 2 - 1
            Rom(Offset + i) = Convert.ToByte(Hex.Substring(i * 2, 2), 16)
        Next
    End Sub

    ''' <summary>The bytes at Offset as hex, as ReadHexTo gives them.</summary>
    Public Function Lire(ByVal Offset As Integer, ByVal Taille As Integer) As String
        Dim Rom() As Byte = File.ReadAllBytes(Fichier)
        Return BitConverter.ToString(Rom, Offset, Taille).Replace("-", "")
    End Function

    Public Sub Repondre(ByVal ParamArray Valeurs() As String)
        For Each Valeur As String In Valeurs
            Reponses.Enqueue(Valeur)
        Next
    End Sub

    ''' <summary>
    ''' Runs Test on an STA thread with the main window shown; with Ouvrir, the ROM is opened first
    ''' through the button, as a user does.
    ''' </summary>
    Public Shared Sub Lancer(ByVal Test As Action(Of Banc), Optional ByVal Ouvrir As Boolean = True,
                             Optional ByVal Code As String = "BPRE", Optional ByVal AvecTable As Boolean = True)
        Dim Erreur As Exception = Nothing
        Dim Fil As New Thread(
            Sub()
                Dim B As New Banc(Code, AvecTable)
                Try
                    B.Fenetre = New Principale()
                    B.Fenetre.Show()
                    B.Minuterie.Start()
                    If Ouvrir Then
                        B.Repondre(B.Fichier)
                        B.Fenetre.Ouvrir.PerformClick()
                    End If
                    Test(B)
                    Assert.Empty(B.Reponses)
                Catch ex As Exception
                    Erreur = ex
                Finally
                    B.Minuterie.Stop()
                    B.Fenetre.Dispose()
                    File.Delete(B.Fichier)
                End Try
            End Sub)
        Fil.SetApartmentState(ApartmentState.STA)
        Fil.Start()
        If Not Fil.Join(120000) Then Throw New TimeoutException("Un dialogue est resté sans réponse.")
        If Erreur IsNot Nothing Then Throw New Exception(Erreur.Message, Erreur)
    End Sub

    ''' <summary>
    ''' Answers the dialog on top: one that is visible and not being answered already, since an
    ''' answer may itself open a message box (Repoint's alignment check does).
    ''' </summary>
    Private Sub Minuterie_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Minuterie.Tick
        For Each Dialogue As Form In Application.OpenForms
            If Dialogue IsNot Fenetre AndAlso Dialogue.Visible AndAlso Not EnCours.Contains(Dialogue) Then
                EnCours.Add(Dialogue)
                Dialogue.BeginInvoke(New Action(Sub() Repondre(Dialogue)))
                Return
            End If
        Next
    End Sub

    Private Sub Repondre(ByVal Dialogue As Form)
        If TypeOf Dialogue Is Repoint Then
            Dim Reponse As String = Reponses.Dequeue()
            If Reponse Is Nothing Then
                Dialogue.Close()
            Else
                DirectCast(Dialogue, Repoint).TextboxOffset.Text = Reponse
                DirectCast(Dialogue, Repoint).Valider.PerformClick()
            End If
        ElseIf TypeOf Dialogue Is Caracteres Then
            Dim Reponse As String = Reponses.Dequeue()
            Dim Bouton = Dialogue.Controls.OfType(Of Button)().FirstOrDefault(Function(b) Equals(b.Tag, Reponse))
            If Bouton Is Nothing Then Dialogue.Close() Else Bouton.PerformClick()
        ElseIf TypeOf Dialogue Is About Then
            Messages.Add(String.Join(" ", Dialogue.Controls.OfType(Of Label)().Select(Function(l) l.Text)))
            DirectCast(Dialogue, About).OK.PerformClick()
        ElseIf Dialogue.GetType().Name = "MessageBoxForm" Then
            ' Mono's message box keeps its text in this field.
            Messages.Add(Dialogue.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Dialogue))
            Dialogue.Close()
        Else
            ' Mono's open-file dialog: the editable combo box takes the file name.
            Dim Reponse As String = Reponses.Dequeue()
            For Each Champ As ComboBox In Tous(Dialogue).OfType(Of ComboBox)()
                If Champ.DropDownStyle = ComboBoxStyle.DropDown Then Champ.Text = Reponse
            Next
            DirectCast(Dialogue.AcceptButton, Button).PerformClick()
        End If
        EnCours.Remove(Dialogue)
    End Sub

    Private Shared Function Tous(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(Tous(c)))
    End Function

End Class
