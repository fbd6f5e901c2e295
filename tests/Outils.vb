Imports System.Reflection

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
        Return Sub(dialogue) Boutons(dialogue).First(Function(b) b.Text = texte).PerformClick()
    End Function

    Private Function Boutons(ByVal parent As Control) As IEnumerable(Of Button)
        Return parent.Controls.OfType(Of Button).Concat(parent.Controls.Cast(Of Control).SelectMany(AddressOf Boutons))
    End Function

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
