Module Demarrage

    Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Dim ofrmEdit As New frmEdit
        ' Sous Mono, un RTF chargé avant que la fenêtre existe perd sa mise en forme, et la
        ' première mise en page de ToolStrip1 laisse ses boutons mal placés.
        ofrmEdit.Show()
        ofrmEdit.ToolStrip1.PerformLayout()
        If args.Length > 0 Then ofrmEdit.Affichage_frmEdit(args(0))
        Application.Run(ofrmEdit)
    End Sub

End Module
