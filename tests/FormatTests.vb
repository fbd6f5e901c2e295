Public Class FormatTests

    <Fact>
    Public Sub Taille_choisie_ou_saisie_s_applique_et_taille_vide_ne_change_rien()
        Using formulaire As frmEdit = NouveauFrmEdit()
            Dim texte As RichTextBox = formulaire.RichTextBox1
            texte.Text = "un texte"
            texte.Select(texte.TextLength, 0)
            texte.SelectedText = " tapé"
            texte.Select(3, 5)
            formulaire.cboTaille.SelectedIndex = formulaire.cboTaille.Items.IndexOf("14")
            Assert.Equal(14, texte.SelectionFont.Size)
            formulaire.cboTaille.Text = "20"
            Assert.Equal(20, texte.SelectionFont.Size)

            formulaire.cboTaille.Text = ""
            formulaire.cboTaille.Text = "x"
            Assert.Equal("un texte tapé", texte.Text)
            Assert.Equal(20, texte.SelectionFont.Size)
        End Using
    End Sub

End Class
