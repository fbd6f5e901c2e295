Public Module Outils

    ''' <summary>
    ''' Répond, dans l'ordre, aux dialogues modaux que le code ouvre, depuis un Timer comme le
    ''' ferait l'utilisateur; chaque dialogue vu est noté « titre|message ».
    ''' </summary>
    Public Function Repondre(ByVal ParamArray reponses() As Action(Of Form)) As List(Of String)
        Dim vus As New List(Of String)
        Dim minuterie As New Timer With {.Interval = 200}
        AddHandler minuterie.Tick,
            Sub()
                Dim dialogue As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                If dialogue Is Nothing Then Return
                minuterie.Stop()
                Dim message As FieldInfo = dialogue.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                vus.Add(dialogue.Text & "|" & If(message Is Nothing, "", CStr(message.GetValue(dialogue))))
                reponses(vus.Count - 1)(dialogue)
                If vus.Count < reponses.Length Then minuterie.Start() Else minuterie.Dispose()
            End Sub
        minuterie.Start()
        Return vus
    End Function

    Public Sub Fermer(ByVal dialogue As Form)
        dialogue.Close()
    End Sub

    ''' <summary>
    ''' Réponse qui clique le bouton du dialogue portant ce texte.
    ''' </summary>
    Public Function Cliquer(ByVal texte As String) As Action(Of Form)
        Return Sub(dialogue) Controles(dialogue).OfType(Of Button).First(Function(b) b.Text = texte).PerformClick()
    End Function

    ''' <summary>
    ''' Réponse d'un dialogue de fichier : le nom dans la zone « File name: », puis ce bouton.
    ''' </summary>
    Public Function Fichier(ByVal chemin As String, ByVal bouton As String) As Action(Of Form)
        Return Sub(dialogue)
                   Controles(dialogue).Where(Function(c) c.GetType() Is GetType(ComboBox)).ElementAt(1).Text = chemin
                   Cliquer(bouton)(dialogue)
               End Sub
    End Function

    ''' <summary>
    ''' Réponse qui choisit ces éléments dans les listes du dialogue, coche les cases de ces noms,
    ''' puis clique OK.
    ''' </summary>
    Public Function Choisir(ByVal ParamArray elements() As String) As Action(Of Form)
        Return Sub(dialogue)
                   For Each liste As Object In Controles(dialogue).OfType(Of ListControl)
                       Dim textes As List(Of String) = CType(liste.Items, IEnumerable).Cast(Of Object).Select(Function(o) o.ToString()).ToList()
                       For Each element As String In elements.Intersect(textes)
                           liste.SelectedIndex = textes.IndexOf(element)
                       Next
                   Next
                   For Each caseACocher As CheckBox In Controles(dialogue).OfType(Of CheckBox).Where(Function(c) elements.Contains(c.Text))
                       caseACocher.Checked = True
                   Next
                   Cliquer("OK")(dialogue)
               End Sub
    End Function

    ''' <summary>
    ''' Réponse du dialogue de couleur : un clic sur la case de cette couleur, puis OK.
    ''' </summary>
    Public Function ChoisirCouleur(ByVal couleur As Color) As Action(Of Form)
        Return Sub(dialogue)
                   Dim cases As IEnumerable(Of Object) = Controles(dialogue).Where(Function(c) c.GetType().Name = "SmallColorControl")
                   Dim choisie As Control = cases.First(Function(c) c.InternalColor.ToArgb() = couleur.ToArgb())
                   GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(choisie, {EventArgs.Empty})
                   Cliquer("OK")(dialogue)
               End Sub
    End Function

    Private Function Controles(ByVal parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Controles(c)))
    End Function

    ''' <summary>
    ''' Tape ce texte puis ces touches au clavier de l'écran (xdotool), le RichTextBox ayant le
    ''' focus, comme le fait l'utilisateur.
    ''' </summary>
    Public Sub Saisir(ByVal formulaire As frmEdit, ByVal texte As String, ByVal ParamArray touches() As String)
        formulaire.RichTextBox1.Focus()
        Xdotool("windowfocus --sync " & formulaire.Handle.ToInt64())
        Xdotool("type """ & texte & """")
        Xdotool("key " & String.Join(" ", touches))
    End Sub

    Private Sub Xdotool(ByVal arguments As String)
        Dim commande As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False})
        ' Les événements X que la commande a produits arrivent à Mono après sa fin.
        Dim limite As Date = Date.Now.AddMilliseconds(400)
        Do Until commande.HasExited AndAlso Date.Now > limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Public Function NouveauFrmEdit() As frmEdit
        Dim formulaire As New frmEdit
        formulaire.Show()
        Application.DoEvents()
        Return formulaire
    End Function

    Public Function FichierTemporaire(ByVal extension As String, ByVal contenu As String) As String
        Dim chemin As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & extension)
        File.WriteAllText(chemin, contenu)
        Return chemin
    End Function

End Module
