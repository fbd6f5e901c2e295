Module Demarrage

    Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Dim ofrmEdit As New frmEdit
        If args.Length > 0 Then ofrmEdit.Affichage_frmEdit(args(0))
        Application.Run(ofrmEdit)
    End Sub

End Module
