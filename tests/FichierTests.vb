Public Class FichierTests

    <Fact>
    Public Sub Nouveau_vide_le_document_et_oublie_le_chemin()
        Dim chemin As String = FichierTemporaire(".txt", "ancien texte")
        Using formulaire As frmEdit = NouveauFrmEdit()
            formulaire.ouvrir_recent(chemin)
            formulaire.NouveauToolStripButton.PerformClick()
            Assert.Equal("", formulaire.RichTextBox1.Text)
            Assert.Equal("Note de calcul", formulaire.Text)

            Dim vus As List(Of String) = Repondre(AddressOf Fermer)
            formulaire.EnregistrerToolStripButton.PerformClick()
            Assert.Equal({"Sauvergarder sous...|"}, vus)
            Assert.Equal("ancien texte", File.ReadAllText(chemin))
        End Using
    End Sub

    <Fact>
    Public Sub Quitter_previent_et_libere_le_formulaire()
        Dim formulaire As frmEdit = NouveauFrmEdit()
        Dim previent As Boolean
        AddHandler formulaire.ExitApplication, Sub() previent = True
        formulaire.QuitterToolStripMenuItem.PerformClick()
        Assert.True(previent)
        Assert.True(formulaire.IsDisposed)
    End Sub

End Class
