Public Class DemarrageTests

    <Fact>
    Public Sub Affichage_montre_le_texte_ou_signale_le_probleme()
        Using formulaire As New frmEdit
            formulaire.Affichage_frmEdit(FichierTemporaire(".rtf", "{\rtf1\ansi Bonjour le monde\par}"))
            Assert.Contains("Bonjour le monde", formulaire.RichTextBox1.Text)
            Assert.True(formulaire.Visible)

            Dim vus As List(Of String) = Repondre(AddressOf Fermer)
            formulaire.Affichage_frmEdit(Path.Combine(Path.GetTempPath(), "absent.rtf"))
            Assert.Single(vus)
            Assert.StartsWith("Note de calcul|Problème d'affichage", vus(0))
            Assert.True(formulaire.Visible)
        End Using
    End Sub

End Class
