''' <summary>
''' Checks formatting commands against the RichTextBox selection: the font and colour dialogs, the
''' style toggles, the family and size combo boxes, alignment, bullets, and the toolbar state that
''' follows the caret. Typing goes through Saisir, so the keystrokes reach the control as a user's
''' would. Dialogs are answered by Repondre. Each Cancel case checks that the selection keeps what
''' the previous OK applied.
''' </summary>
Public Class FormatTests

    ''' <summary>
    ''' Selects the second word, offsets 3 to 8, as the target of a formatting command.
    ''' </summary>
    Private Function SelectionPreparee(ByVal formulaire As frmEdit) As RichTextBox
        formulaire.RichTextBox1.Text = "un texte"
        formulaire.RichTextBox1.Select(3, 5)
        Return formulaire.RichTextBox1
    End Function

    <Fact>
    Public Sub Police_applique_le_choix_du_dialogue_et_annuler_ne_change_rien()
        Using formulaire As frmEdit = NouveauFrmEdit()
            Dim texte As RichTextBox = formulaire.RichTextBox1
            ' Five shift+Left presses select "texte", the last five characters typed.
            Saisir(formulaire, "un texte", "shift+Left", "shift+Left", "shift+Left", "shift+Left", "shift+Left")
            ' The answer picks family, size and style in the dialog's lists, ticks the underline
            ' and strikeout boxes, picks red, then clicks OK.
            Repondre(Choisir("DejaVu Serif", "14", "Bold Italic", "Underlined", "Strikethrough", "Red"))
            formulaire.PoliceToolStripMenuItem.PerformClick()
            Dim police As Font = texte.SelectionFont
            Assert.Equal("DejaVu Serif", police.Name)
            Assert.Equal(14, police.Size)
            Assert.Equal(FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline Or FontStyle.Strikeout, police.Style)
            Assert.Equal(Color.Red.ToArgb(), texte.SelectionColor.ToArgb())

            Repondre(Cliquer("Cancel"))
            formulaire.policeStripButton.PerformClick()
            Assert.Equal(police, texte.SelectionFont)
            Assert.Equal(Color.Red.ToArgb(), texte.SelectionColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub Gras_italique_souligne_barre_basculent_sur_la_selection()
        Using formulaire As frmEdit = NouveauFrmEdit()
            Dim texte As RichTextBox = formulaire.RichTextBox1
            Saisir(formulaire, "un texte", "ctrl+a")
            Dim boutons As ToolStripButton() = {formulaire.GrasStripButton, formulaire.ItalicStripButton, formulaire.soulignerStripButton, formulaire.barrerStripButton}
            Dim styles As FontStyle() = {FontStyle.Bold, FontStyle.Italic, FontStyle.Underline, FontStyle.Strikeout}
            ' The first pass sets each style in turn and checks its button. The second pass clicks
            ' again and must clear both the flag and the check.
            For i As Integer = 0 To 3
                boutons(i).PerformClick()
                Assert.True(texte.SelectionFont.Style.HasFlag(styles(i)))
                Assert.True(boutons(i).Checked)
            Next
            For i As Integer = 0 To 3
                boutons(i).PerformClick()
                Assert.False(texte.SelectionFont.Style.HasFlag(styles(i)))
                Assert.False(boutons(i).Checked)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Famille_choisie_s_applique_a_la_selection()
        Using formulaire As frmEdit = NouveauFrmEdit()
            Dim texte As RichTextBox = SelectionPreparee(formulaire)
            ' Choosing an item in the family combo box applies it to the selection with no further
            ' click.
            formulaire.cboFontFamily.SelectedIndex = formulaire.cboFontFamily.Items.IndexOf("DejaVu Serif")
            Assert.Equal("DejaVu Serif", texte.SelectionFont.Name)
        End Using
    End Sub

    <Fact>
    Public Sub Taille_choisie_ou_saisie_s_applique_et_taille_vide_ne_change_rien()
        Using formulaire As frmEdit = NouveauFrmEdit()
            Dim texte As RichTextBox = formulaire.RichTextBox1
            texte.Text = "un texte"
            ' Text added at the end through SelectedText, so the checks below can show it survives
            ' the size changes.
            texte.Select(texte.TextLength, 0)
            texte.SelectedText = " tapé"
            texte.Select(3, 5)
            formulaire.cboTaille.SelectedIndex = formulaire.cboTaille.Items.IndexOf("14")
            Assert.Equal(14, texte.SelectionFont.Size)
            ' The text "2" is kept as typed in the combo box. Typing "20" after it then resizes
            ' the selection.
            formulaire.cboTaille.Text = "2"
            Assert.Equal("2", formulaire.cboTaille.Text)
            formulaire.cboTaille.Text = "20"
            Assert.Equal(20, texte.SelectionFont.Size)

            ' An empty or non-numeric size must raise nothing and change neither the text nor the
            ' size.
            formulaire.cboTaille.Text = ""
            formulaire.cboTaille.Text = "x"
            Assert.Equal("un texte tapé", texte.Text)
            Assert.Equal(20, texte.SelectionFont.Size)
        End Using
    End Sub

    <Fact>
    Public Sub Couleurs_du_texte_et_du_fond_viennent_du_dialogue_et_annuler_ne_change_rien()
        Using formulaire As frmEdit = NouveauFrmEdit()
            Dim texte As RichTextBox = SelectionPreparee(formulaire)
            Repondre(ChoisirCouleur(Color.Red))
            formulaire.couleurtexteStripButton.PerformClick()
            Assert.Equal(Color.Red.ToArgb(), texte.SelectionColor.ToArgb())
            Repondre(ChoisirCouleur(Color.Yellow))
            formulaire.couleurfondToolStripButton.PerformClick()
            Assert.Equal(Color.Yellow.ToArgb(), texte.SelectionBackColor.ToArgb())

            ' Two answers queued in order, one Cancel for each colour dialog.
            Repondre(Cliquer("Cancel"), Cliquer("Cancel"))
            formulaire.couleurtexteStripButton.PerformClick()
            formulaire.couleurfondToolStripButton.PerformClick()
            Assert.Equal(Color.Red.ToArgb(), texte.SelectionColor.ToArgb())
            Assert.Equal(Color.Yellow.ToArgb(), texte.SelectionBackColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub Alignement_change_le_paragraphe()
        Using formulaire As frmEdit = NouveauFrmEdit()
            Dim texte As RichTextBox = SelectionPreparee(formulaire)
            ' The menu items and the toolbar button both set the alignment of the selected
            ' paragraph.
            formulaire.AuCentreToolStripMenuItem.PerformClick()
            Assert.Equal(HorizontalAlignment.Center, texte.SelectionAlignment)
            formulaire.AlignementdroitToolStripButton.PerformClick()
            Assert.Equal(HorizontalAlignment.Right, texte.SelectionAlignment)
            formulaire.AGaucheToolStripMenuItem.PerformClick()
            Assert.Equal(HorizontalAlignment.Left, texte.SelectionAlignment)
        End Using
    End Sub

    <Fact>
    Public Sub Puces_basculent_l_etat_du_bouton()
        Using formulaire As frmEdit = NouveauFrmEdit()
            formulaire.pucesStripButton.PerformClick()
            Assert.True(formulaire.pucesStripButton.Checked)
            ' The bullet-style menu item toggles the same state as the bullet button, so clicking
            ' it second unchecks the button.
            formulaire.StyleDePuceToolStripMenuItem.PerformClick()
            Assert.False(formulaire.pucesStripButton.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub Barre_d_outils_suit_la_selection()
        Using formulaire As frmEdit = NouveauFrmEdit()
            Dim texte As RichTextBox = SelectionPreparee(formulaire)
            ' Only "texte" becomes bold at size 14. A caret at offset 1, inside "un", must uncheck
            ' Bold. At offset 5, inside "texte", it must check Bold and show 14.
            texte.SelectionFont = New Font("DejaVu Sans", 14, FontStyle.Bold)
            texte.Select(1, 0)
            Assert.False(formulaire.GrasStripButton.Checked)
            texte.Select(5, 0)
            Assert.True(formulaire.GrasStripButton.Checked)
            Assert.Equal("14", formulaire.cboTaille.Text)

            ' Home then shift+Right selects the first character, whose size must be the control's
            ' own font size.
            Saisir(formulaire, "", "Home", "shift+Right")
            Assert.Equal(texte.Font.Size, texte.SelectionFont.Size)
        End Using
    End Sub

End Class
