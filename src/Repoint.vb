''' <summary>
''' Dialog that collects a hexadecimal offset of up to six digits and stores it in the shared
''' OffsetRepoint before closing. Every text change filters the box through ValidOffset, and either
''' Enter or the Valider button confirms. When NeedAlignement is set, only offsets whose last hex
''' digit is 0, 4, 8 or C (multiples of four) are accepted. Loading the form clears OffsetRepoint,
''' so it stays empty unless a value is confirmed.
''' </summary>
Public Class Repoint

    ''' <summary>
    ''' Cette fonction supprime de la saisie tous les caractères qui ne sont pas A,B,C,D,E,F ou 0 à 9.
    ''' </summary>
    ''' <param name="TextBox">La textbox à contrôler</param>
    ''' <returns>La valeur de la saisie validée</returns>
    ''' <remarks>L'accent circonflexe doit être la première condition dans la regex - source : http://stackoverflow.com/questions/21040882/re-matching-characters-that-are-not-in-a-list</remarks>
    Public Function ValidOffset(ByVal TextBox As TextBox) As String
        Dim Value As String = TextBox.Text.ToUpper()
        Dim Position As Integer = TextBox.SelectionStart()
        Dim PrevLen As Integer = Len(TextBox.Text)
        Dim ValueNum As String
        ' Tested against one character at a time, so each alternative matches exactly one allowed
        ' character.
        Dim Condition As String = "^A|B|C|D|E|F|[0-9]$"

        ValidOffset = Value
        For i As Integer = 0 To Len(Value) - 1
            ValueNum = Value.Substring(i, 1)
            If Not System.Text.RegularExpressions.Regex.IsMatch(ValueNum, Condition) Then
                ' Replace drops every occurrence of the rejected character, so "1G2G" becomes "12"
                ' at the first G.
                ValidOffset = ValidOffset.Replace(ValueNum, "")
            End If
        Next

        If Len(ValidOffset) > 6 Then
            ValidOffset = ValidOffset.Substring(0, 6)
        End If

        TextBox.Text = ValidOffset

        ' When a character was removed or truncated, the caret steps back one place so it stays
        ' after the last kept character.
        If PrevLen > Len(TextBox.Text) Then
            Position -= 1
        End If

        TextBox.SelectionStart = Position
    End Function

    Private Sub Valider_Click(sender As Object, e As System.EventArgs) Handles Valider.Click
        Dim DernierChiffre As String

        If Len(TextboxOffset.Text) > 0 Then
            If NeedAlignement = True Then
                DernierChiffre = TextboxOffset.Text.Substring(TextboxOffset.Text.Length - 1, 1)
                If DernierChiffre = "0" Or DernierChiffre = "4" Or DernierChiffre = "8" Or DernierChiffre = "C" Then
                    OffsetRepoint = TextboxOffset.Text
                    Me.Close()
                Else
                    MsgBox("Cet offset doit se terminer par 0, 4, 8 ou C.", MsgBoxStyle.Exclamation)
                End If
            Else
                OffsetRepoint = TextboxOffset.Text
                Me.Close()
            End If
        Else
            ' Empty input shows no message; the box turns red until the next text change resets it
            ' to white.
            TextboxOffset.BackColor = Color.FromArgb(255, 125, 125)
        End If
    End Sub

    Private Sub TextboxOffset_TextChanged(sender As Object, e As System.EventArgs) Handles TextboxOffset.TextChanged
        TextboxOffset.BackColor = Color.White
        ValidOffset(CType(sender, TextBox))
    End Sub

    Private Sub TextboxOffset_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextboxOffset.KeyUp
        e.Handled = True
        If e.KeyCode = Keys.Enter Then
            Valider_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub Repoint_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        OffsetRepoint = ""
        TextboxOffset.Text = ""
    End Sub
End Class
