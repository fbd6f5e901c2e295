''' <summary>
''' Runs the real entry point with an RTF path as its argument and reads the form's state from a
''' Timer tick, because Main stays inside Application.Run until the form closes. The tick closes the
''' form, and only then are the captured values asserted. A second form then loads a missing path
''' and must show one error dialog yet stay visible.
''' </summary>
Public Class DemarrageTests

    <Fact>
    Public Sub Affichage_montre_le_texte_ou_signale_le_probleme()
        Dim texte As String = ""
        Dim gras As Boolean
        Dim cboTaille_a_droite As Boolean
        Dim minuterie As New Timer With {.Interval = 200}
        AddHandler minuterie.Tick,
            Sub()
                minuterie.Dispose()
                Dim ofrmEdit As frmEdit = Application.OpenForms.OfType(Of frmEdit).Last()
                texte = ofrmEdit.RichTextBox1.Text
                ofrmEdit.RichTextBox1.Select(3, 4)
                gras = ofrmEdit.RichTextBox1.SelectionFont.Bold
                ' The size combo box must sit to the right of the font button, which holds only if
                ' the toolbar was laid out again after Show.
                cboTaille_a_droite = ofrmEdit.cboTaille.Bounds.Left >= ofrmEdit.policeStripButton.Bounds.Right
                ofrmEdit.Close()
            End Sub
        minuterie.Start()
        Demarrage.Main({FichierTemporaire(".rtf", "{\rtf1\ansi un {\b gras}\par}")})
        Assert.Equal("un gras", texte.TrimEnd())
        Assert.True(gras)
        Assert.True(cboTaille_a_droite)

        Using formulaire As New frmEdit
            Dim vus As List(Of String) = Repondre(AddressOf Fermer)
            formulaire.Affichage_frmEdit(Path.Combine(Path.GetTempPath(), "absent.rtf"))
            Assert.Single(vus)
            Assert.StartsWith("Note de calcul|Problème d'affichage", vus(0))
            Assert.True(formulaire.Visible)
        End Using
    End Sub

End Class
