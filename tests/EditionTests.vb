''' <summary>
''' Drives the edit commands of frmEdit through their menu items and toolbar buttons: undo then redo
''' of typed text, and cut, copy and paste through the system clipboard.
''' </summary>
Public Class EditionTests

    <Fact>
    Public Sub Annuler_puis_retablir_la_derniere_saisie()
        Using formulaire As frmEdit = NouveauFrmEdit()
            formulaire.RichTextBox1.SelectedText = "bonjour"
            formulaire.AnnulerToolStripMenuItem.PerformClick()
            Assert.Equal("", formulaire.RichTextBox1.Text)
            formulaire.retablirStripButton.PerformClick()
            Assert.Equal("bonjour", formulaire.RichTextBox1.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Couper_copier_coller_passent_par_le_presse_papiers()
        Using formulaire As frmEdit = NouveauFrmEdit()
            Dim texte As RichTextBox = formulaire.RichTextBox1
            texte.Text = "un deux"
            texte.Select(0, 3)
            formulaire.CouperToolStripMenuItem.PerformClick()
            Assert.Equal("deux", texte.Text)
            ' The caret moves to the end so that the paste appends after "deux", giving text that
            ' starts with "deuxun ".
            texte.Select(texte.TextLength, 0)
            formulaire.CollerToolStripButton.PerformClick()
            Assert.StartsWith("deuxun ", texte.Text)

            texte.Select(0, 4)
            formulaire.CopierToolStripMenuItem.PerformClick()
            Assert.Equal("deux", Clipboard.GetText())
            Dim avant As String = texte.Text
            ' With an empty selection at offset 2, cutting must leave the text as it was and the
            ' clipboard still holding "deux" from the copy before.
            texte.Select(2, 0)
            formulaire.CouperToolStripButton.PerformClick()
            Assert.Equal(avant, texte.Text)
            Assert.Equal("deux", Clipboard.GetText())
        End Using
    End Sub

End Class
