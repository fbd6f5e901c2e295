''' <summary>
''' Previews and prints a text long enough for several pages. Each QueryPageSettings reads the
''' private counter ipage by reflection, to check that every preview numbers its pages from 1 again.
''' A real print is checked by counting the pages of the new PDF in the user's PDF folder against
''' the PrintPage events.
''' </summary>
Public Class ImpressionTests

    ''' <summary>
    ''' Réponse de l'aperçu : attend que ses pages soient toutes faites, puis le ferme.
    ''' </summary>
    Private Function FermerApercuFini(ByVal formulaire As frmEdit) As Action(Of Form)
        Dim fini As Boolean
        AddHandler formulaire.PrintDocument1.EndPrint, Sub() fini = True
        Return Sub(apercu)
                   ' DoEvents keeps messages flowing while waiting, since this answer runs on the
                   ' UI thread inside the preview's modal loop.
                   Do Until fini
                       Application.DoEvents()
                   Loop
                   apercu.Close()
               End Sub
    End Function

    <Fact>
    Public Sub Apercu_numerote_ses_pages_a_partir_de_1_a_chaque_fois()
        Using formulaire As frmEdit = NouveauFrmEdit()
            formulaire.RichTextBox1.Text = New String("x"c, 10000)
            Dim ipage As FieldInfo = GetType(frmEdit).GetField("ipage", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim numeros As New List(Of Integer)
            AddHandler formulaire.PrintDocument1.QueryPageSettings, Sub() numeros.Add(CInt(ipage.GetValue(formulaire)))

            Repondre(FermerApercuFini(formulaire))
            formulaire.apercu_avant_impression()
            Dim premier As Integer() = numeros.ToArray()
            ' More than one page is needed, or numbering from 1 would prove nothing.
            Assert.True(premier.Length > 1)
            Assert.Equal(Enumerable.Range(1, premier.Length), premier)

            numeros.Clear()
            Repondre(FermerApercuFini(formulaire))
            ' A second preview must repeat the same sequence, so the counter is reset between
            ' runs.
            formulaire.apercu_avant_impression()
            Assert.Equal(premier, numeros)
        End Using
    End Sub

    <Fact>
    Public Sub Imprimer_entre_deux_apercus_envoie_les_pages_a_l_imprimante()
        Using formulaire As frmEdit = NouveauFrmEdit()
            formulaire.RichTextBox1.Text = New String("x"c, 10000)
            Repondre(FermerApercuFini(formulaire))
            formulaire.AperçuavantimpressionToolStripMenuItem.PerformClick()
            Dim pages As Integer
            AddHandler formulaire.PrintDocument1.PrintPage, Sub() pages += 1
            Dim dossier As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
            Directory.CreateDirectory(dossier)
            Dim avant As String() = Directory.GetFiles(dossier, "*.pdf")

            Repondre(Cliquer("OK"))
            formulaire.imprimer()

            Dim pdf As String = ""
            Dim limite As Date = Date.Now.AddSeconds(60)
            ' Polls every half second, for at most 60 seconds, until the text of the new PDF files
            ' ends with the end-of-file marker.
            Do Until pdf.TrimEnd().EndsWith("%%EOF") OrElse Date.Now > limite
                Threading.Thread.Sleep(500)
                pdf = String.Concat(Directory.GetFiles(dossier, "*.pdf").Except(avant).Select(AddressOf File.ReadAllText))
            Loop
            ' Each "/Type /Page" object is one page. The word boundary keeps "/Pages" out of the
            ' count.
            Assert.Equal(pages, Regex.Matches(pdf, "/Type\s*/Page\b").Count)
            Assert.True(pages > 1)

            Dim apercus As New List(Of Boolean)
            ' After a real print, a further preview must run only through a preview controller.
            AddHandler formulaire.PrintDocument1.PrintPage, Sub() apercus.Add(formulaire.PrintDocument1.PrintController.IsPreview)
            Repondre(FermerApercuFini(formulaire))
            formulaire.apercu_avant_impression()
            Assert.NotEmpty(apercus)
            Assert.DoesNotContain(False, apercus)
        End Using
    End Sub

End Class
