''' <summary>
''' Offers the five "[x]" tokens that EncryptageTexte knows, one button each. A click inserts its
''' token, held in the button's Tag, into TexteEC at TexteECPos; closing without a pick leaves
''' TexteEC as it was.
''' </summary>
Public Class Caracteres

    Private Sub Caractere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuillemetOuvrant.Click, GuillemetFermant.Click, Masculin.Click, Feminin.Click, Dollar.Click
        TexteEC = TexteEC.Insert(TexteECPos, sender.Tag)
        Me.Close()
    End Sub
End Class
