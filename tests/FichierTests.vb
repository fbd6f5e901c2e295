''' <summary>
''' Covers new, open, open recent, save, save as and quit, using real temporary files, with Repondre
''' answering each modal dialog from a timer. Each case checks the editor text, the window title
''' that follows the current file name, and the file on disk. The refusals for unknown formats and
''' missing files are checked through Repondre's "title|message" list.
''' </summary>
Public Class FichierTests

    ''' <summary>
    ''' Minimal RTF in which "gras" is bold. Once loaded, its plain text is "un gras" plus a line
    ''' break, hence the TrimEnd in the asserts.
    ''' </summary>
    Private Const RtfGras As String = "{\rtf1\ansi un {\b gras}\par}"

    <Fact>
    Public Sub Nouveau_vide_le_document_et_oublie_le_chemin()
        Dim chemin As String = FichierTemporaire(".txt", "ancien texte")
        Using formulaire As frmEdit = NouveauFrmEdit()
            ' Opening first gives the form a current path, so the save below shows whether New
            ' really forgot it.
            formulaire.ouvrir_recent(chemin)
            formulaire.NouveauToolStripButton.PerformClick()
            Assert.Equal("", formulaire.RichTextBox1.Text)
            Assert.Equal("Note de calcul", formulaire.Text)

            ' With no current path, Save must open the save-as dialog. It is only closed, so the
            ' old file keeps its content.
            Dim vus As List(Of String) = Repondre(AddressOf Fermer)
            formulaire.EnregistrerToolStripButton.PerformClick()
            Assert.Equal({"Sauvergarder sous...|"}, vus)
            Assert.Equal("ancien texte", File.ReadAllText(chemin))
        End Using
    End Sub

    <Fact>
    Public Sub Ouvrir_charge_txt_et_rtf_et_refuse_les_autres_formats()
        Dim txt As String = FichierTemporaire(".txt", "texte simple")
        Dim rtf As String = FichierTemporaire(".rtf", RtfGras)
        Using formulaire As frmEdit = NouveauFrmEdit()
            ' Each Fichier answer types the path into the dialog's file-name box and presses Open.
            ' The title then becomes the bare file name.
            Repondre(Fichier(txt, "Open"))
            formulaire.OuvrirToolStripMenuItem.PerformClick()
            Assert.Equal("texte simple", formulaire.RichTextBox1.Text)
            Assert.Equal(Path.GetFileName(txt), formulaire.Text)

            Repondre(Fichier(rtf, "Open"))
            formulaire.OuvrirToolStripButton.PerformClick()
            Assert.Equal("un gras", formulaire.RichTextBox1.Text.TrimEnd())
            ' Offsets 4 to 7 cover "gras", the bold part of RtfGras.
            formulaire.RichTextBox1.Select(4, 3)
            Assert.True(formulaire.RichTextBox1.SelectionFont.Bold)
            Assert.Equal(Path.GetFileName(rtf), formulaire.Text)

            ' Two answers: the open dialog gets a .doc path, then the warning that follows is
            ' closed. vus(1) is that warning, and the document and title loaded before must
            ' remain.
            Dim vus As List(Of String) = Repondre(Fichier(FichierTemporaire(".doc", "autre"), "Open"), AddressOf Fermer)
            formulaire.OuvrirToolStripMenuItem.PerformClick()
            Assert.Equal("Attention ...|Ce format de fichier ne peut être ouvert, désolé", vus(1))
            Assert.Equal("un gras", formulaire.RichTextBox1.Text.TrimEnd())
            Assert.Equal(Path.GetFileName(rtf), formulaire.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Ouvrir_recent_charge_le_fichier_ou_signale_son_absence()
        Dim rtf As String = FichierTemporaire(".rtf", RtfGras)
        Using formulaire As frmEdit = NouveauFrmEdit()
            formulaire.ouvrir_recent(rtf)
            Assert.Equal("un gras", formulaire.RichTextBox1.Text.TrimEnd())
            Assert.Equal(Path.GetFileName(rtf), formulaire.Text)

            Dim vus As List(Of String) = Repondre(AddressOf Fermer)
            formulaire.ouvrir_recent(Path.Combine(Path.GetTempPath(), "absent.txt"))
            Assert.Equal({"Attention...|le fichier spécifié n'existe pas ou a été supprimé, il ne peut être ouvert, désolé"}, vus)
            Assert.Equal("un gras", formulaire.RichTextBox1.Text.TrimEnd())
        End Using
    End Sub

    <Fact>
    Public Sub Enregistrer_ecrit_au_chemin_courant_sauf_s_il_a_disparu()
        Dim txt As String = FichierTemporaire(".txt", "avant")
        Dim rtf As String = FichierTemporaire(".rtf", RtfGras)
        Using formulaire As frmEdit = NouveauFrmEdit()
            formulaire.ouvrir_recent(txt)
            formulaire.RichTextBox1.Text = "texte enregistre"
            ' Save writes to the opened path in the format of its extension: plain text for .txt,
            ' RTF markup for .rtf.
            formulaire.EnregistrerToolStripMenuItem.PerformClick()
            Assert.Equal("texte enregistre", File.ReadAllText(txt))

            formulaire.ouvrir_recent(rtf)
            formulaire.RichTextBox1.Text = "texte enregistre"
            formulaire.EnregistrerToolStripButton.PerformClick()
            Assert.StartsWith("{\rtf", File.ReadAllText(rtf))
            Assert.Contains("texte enregistre", File.ReadAllText(rtf))

            ' Once the file behind the current path is gone, Save shows a message with an empty
            ' title and must not create the file again.
            File.Delete(rtf)
            Dim vus As List(Of String) = Repondre(AddressOf Fermer)
            formulaire.EnregistrerToolStripMenuItem.PerformClick()
            Assert.Equal({"|le fichier n'existe pas ou a été supprimé, sélectionner Enregistrer sous pour resauvegarder le fichier"}, vus)
            Assert.False(File.Exists(rtf))
        End Using
    End Sub

    <Fact>
    Public Sub Enregistrer_sous_suit_l_extension_et_devient_le_chemin_courant()
        ' A fresh name without extension, to which each step adds .txt, .rtf or .doc.
        Dim nom As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Using formulaire As frmEdit = NouveauFrmEdit()
            formulaire.RichTextBox1.Text = "premier"
            Repondre(Fichier(nom & ".txt", "Save"))
            formulaire.EnregistrersousToolStripMenuItem.PerformClick()
            Assert.Equal("premier", File.ReadAllText(nom & ".txt"))

            Repondre(Fichier(nom & ".rtf", "Save"))
            formulaire.EnregistrersousToolStripMenuItem.PerformClick()
            Assert.StartsWith("{\rtf", File.ReadAllText(nom & ".rtf"))
            ' After save-as the new path becomes current, so the plain Save below writes to the
            ' .rtf file.
            Assert.Equal(Path.GetFileName(nom & ".rtf"), formulaire.Text)
            formulaire.RichTextBox1.Text = "second"
            formulaire.EnregistrerToolStripMenuItem.PerformClick()
            Assert.Contains("second", File.ReadAllText(nom & ".rtf"))

            ' A .doc name is refused with a warning, and nothing is written.
            Dim vus As List(Of String) = Repondre(Fichier(nom & ".doc", "Save"), AddressOf Fermer)
            formulaire.EnregistrersousToolStripMenuItem.PerformClick()
            Assert.Equal("Attention ...|format Word non reconnu", vus(1))
            Assert.False(File.Exists(nom & ".doc"))
        End Using
    End Sub

    <Fact>
    Public Sub Quitter_previent_et_libere_le_formulaire()
        Dim formulaire As frmEdit = NouveauFrmEdit()
        Dim previent As Boolean
        ' Quit must raise ExitApplication and leave the form disposed, not merely hidden.
        AddHandler formulaire.ExitApplication, Sub() previent = True
        formulaire.QuitterToolStripMenuItem.PerformClick()
        Assert.True(previent)
        Assert.True(formulaire.IsDisposed)
    End Sub

End Class
