' Runs a rich-text editor form: menu items and toolbar buttons call small command methods that act
' on RichTextBox1, open or save .txt and .rtf files, and print or preview the content. Formatting
' commands share one scratch object, oStyle_selection, and follow a fixed order:
' recuperer_style_selection reads the selection's font and colours into it, the command changes
' one field (directly or through a font or colour dialog), recreer_style_selection writes a new
' Font and colours back to the selection, and mettre_a_jour_barre_outil mirrors the result on the
' font, size and style controls. Printing walks the text page by page with the rich edit
' EM_FORMATRANGE message, carrying the next character to print in m_nFirstCharOnPage from one
' PrintPage event to the next. A further group of methods sets character format directly through
' EM_SETCHARFORMAT, using structures laid out to match the native ones.
Imports System.Runtime.InteropServices

Public Class frmEdit

    ''' <summary>
    ''' Only its Name and Extension are read; it is rebuilt from the path on every open and save so
    ''' the title and the format choice follow the current file.
    ''' </summary>
    Private snom_fichier As System.IO.DirectoryInfo
    ''' <summary>
    ''' Full path of the current file; an empty string means the document has never been saved,
    ''' which makes enregistrer fall through to enregistrer_sous.
    ''' </summary>
    Private schemin_fichier As String
    ''' <summary>
    ''' Cleared whenever the text box content matches a file on disk or a fresh document: after
    ''' load, open, new and each successful save.
    ''' </summary>
    Private document_modifie As Boolean
    ''' <summary>
    ''' Scratch copy of the selection's formatting; every formatting command fills it from the
    ''' selection, changes one field and writes it back, so its values are only meaningful right
    ''' after recuperer_style_selection.
    ''' </summary>
    Private oStyle_selection As Style_selection
    ''' <summary>
    ''' Last font family pushed to or taken from the font combo box.
    ''' </summary>
    Private sFontselectionnee As Object
    ''' <summary>
    ''' Last size pushed to the size combo box by mettre_a_jour_barre_outil.
    ''' </summary>
    Private sTailleselectionnee As Object
    Private Tailleselectionnee_toolstrip As Object
    Private strDocTitre As String

    ''' <summary>
    ''' Raised by quitter before the form disposes itself, so handlers still see a live form.
    ''' </summary>
    Public Event ExitApplication As EventHandler

    'the position of the first character not sent to the printer
    Private m_nFirstCharOnPage As Integer
    ''' <summary>
    ''' Page number drawn on each printed page; reset to 1 in BeginPrint so a preview followed by a
    ''' print both start at page 1.
    ''' </summary>
    Private ipage As Integer
    Public Sub New()

        ' Cet appel est exigé par le Concepteur.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Fields are reset before the font list is filled, so any combo events raised while filling
    ''' find oStyle_selection already created.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        oStyle_selection = New Style_selection
        ipage = 1
        document_modifie = False
        schemin_fichier = ""


        'initier menu fichiers récents
        initialiser_menu_fichiers_recents()

        'initialiser à partir options
        initialiser_a_partir_options()

    End Sub

    ''' <summary>
    ''' Loads an RTF file into the editor and shows the form; a load failure is reported in a
    ''' message box and the form is still made visible with whatever content the text box had.
    ''' </summary>
    Public Sub Affichage_frmEdit(ByVal fichier As String)

        Try

            ' RichText stream type means a file that is not valid RTF throws and lands in the
            ' Catch below.
            RichTextBox1.LoadFile(fichier, RichTextBoxStreamType.RichText)
        Catch ex As Exception
            Dim msg As String = "Problème d'affichage" + vbNewLine + "Exception: " + ex.Message + ex.StackTrace
            MsgBox(msg, MsgBoxStyle.Exclamation, Me.Text)

        End Try

        Me.Visible = True

    End Sub

#Region "Evènements MENU"
    ''' <summary>
    ''' Menu handlers only forward to the public command methods, so menu and toolbar share one
    ''' implementation of each action.
    ''' </summary>
    Private Sub OuvrirToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OuvrirToolStripMenuItem.Click
        ouvrir()
    End Sub
    Private Sub EnregistrerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnregistrerToolStripMenuItem.Click
        enregistrer()
    End Sub
    Private Sub EnregistrersousToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnregistrersousToolStripMenuItem.Click
        enregistrer_sous()
    End Sub
    Private Sub AperçuavantimpressionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AperçuavantimpressionToolStripMenuItem.Click
        apercu_avant_impression()
    End Sub
    Private Sub ImprimerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimerToolStripMenuItem.Click
        imprimer()
    End Sub
    Private Sub QuitterToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuitterToolStripMenuItem.Click
        quitter()
    End Sub
    Private Sub AnnulerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnnulerToolStripMenuItem.Click
        annuler()
    End Sub
    Private Sub RétablirToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RétablirToolStripMenuItem.Click
        retablir()
    End Sub
    Private Sub CouperToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CouperToolStripMenuItem.Click
        couper()
    End Sub
    Private Sub CopierToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopierToolStripMenuItem.Click
        copier()
    End Sub
    Private Sub CollerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CollerToolStripMenuItem.Click
        coller()
    End Sub
  
    Private Sub ImageToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImageToolStripMenuItem1.Click
        inserer_image()
    End Sub
    Private Sub PoliceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PoliceToolStripMenuItem.Click
        police()
    End Sub
    Private Sub AGaucheToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AGaucheToolStripMenuItem.Click
        aligner_gauche()
    End Sub
    Private Sub AuCentreToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AuCentreToolStripMenuItem.Click
        aligner_centre()
    End Sub
    Private Sub ÀDroiteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ÀDroiteToolStripMenuItem.Click
        aligner_droite()
    End Sub
    Private Sub StyleDePuceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles StyleDePuceToolStripMenuItem.Click
        mettre_puces()
    End Sub
#End Region

#Region "Evènements BarreOutils"
    ''' <summary>
    ''' Toolbar handlers forward to the same command methods as the menu; only the font and size
    ''' combo boxes carry their own logic.
    ''' </summary>
    Private Sub NouveauToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NouveauToolStripButton.Click
        nouveau()
    End Sub
    Private Sub OuvrirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OuvrirToolStripButton.Click
        ouvrir()
    End Sub
    Private Sub EnregistrerToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EnregistrerToolStripButton.Click
        enregistrer()
    End Sub
    Private Sub CouperToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CouperToolStripButton.Click
        couper()
    End Sub
    Private Sub CopierToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopierToolStripButton.Click
        copier()
    End Sub
    Private Sub CollerToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CollerToolStripButton.Click
        coller()
    End Sub
    Private Sub AnnulerStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AnnulerStripButton.Click
        annuler()
    End Sub
    Private Sub retablirStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles retablirStripButton.Click
        retablir()
    End Sub
    Private Sub GrasStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrasStripButton.Click
        gras()
    End Sub
    Private Sub ItalicStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItalicStripButton.Click
        italic()
    End Sub
    Private Sub soulignerStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles soulignerStripButton.Click
        souligner()
    End Sub
    Private Sub barrerStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles barrerStripButton.Click
        barrer()
    End Sub
    ''' <summary>
    ''' Applies the family picked in the combo box to the selection; an unknown family name makes
    ''' the FontFamily constructor throw, the exception is swallowed and nothing is changed.
    ''' </summary>
    Private Sub cboFontFamily_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFontFamily.SelectedIndexChanged
        Try
            ' The first branch installs the chosen family before rebuilding the font; the other
            ' branch only re-applies the selection's current style and refreshes the toolbar.
            If Me.cboFontFamily.Text <> "" Or Not IsNumeric(cboFontFamily.Text) Then
                'récupérer paramètres
                Me.recuperer_style_selection()
                'définir la nouvelle police 
                Dim nFontFamille As New FontFamily(Me.cboFontFamily.Text)
                ' The item is stored as picked, while mettre_a_jour_barre_outil later replaces it
                ' with the family name read back from the selection.
                Me.sFontselectionnee = Me.cboFontFamily.Items(Me.cboFontFamily.SelectedIndex)
                'mise à jour
                oStyle_selection.police = nFontFamille
                Me.recreer_style_selection()
                'mise à jour des barres d'outils
                Me.mettre_a_jour_barre_outil()
                Me.RichTextBox1.Focus()
            Else
                Me.recuperer_style_selection()
                Me.recreer_style_selection()
                Me.mettre_a_jour_barre_outil()
                Me.RichTextBox1.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub policeStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles policeStripButton.Click
        police()
    End Sub
    ''' <summary>
    ''' With no item selected, SelectedIndex is -1, Items(-1) throws, and the handler exits silently
    ''' without touching the text.
    ''' </summary>
    Private Sub cboTaille_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTaille.SelectedIndexChanged
        ' CInt rounds the item to a whole number before it becomes the new size, so an item of
        ' 10.5 is applied as 10 (banker's rounding).
        Try
            'récupérer paramètres
            Me.recuperer_style_selection()
            ' definir la nouvelle taille
            Me.oStyle_selection.taille = CInt(Me.cboTaille.Items(Me.cboTaille.SelectedIndex))
            ' recreer la nouvelle police
            Me.recreer_style_selection()
            'mise à jour des barres d'outils
            Me.mettre_a_jour_barre_outil()
            ' Focus goes back to the text so typing continues right after picking a size.
            Me.RichTextBox1.Focus()

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Applies a typed size as the user edits the combo text; CSng keeps fractions such as 10.5,
    ''' parsed with the current culture, and focus stays in the combo so typing can continue.
    ''' </summary>
    Private Sub cboTaille_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTaille.TextChanged
        Try
            ' An empty or non-numeric size is not applied.
            If Me.cboTaille.Text = "" Or Not IsNumeric(cboTaille.Text) Then
            Else
                'récupérer paramètres
                Me.recuperer_style_selection()
                ' definir la nouvelle taille
                Me.oStyle_selection.taille = CSng(Me.cboTaille.Text)
                ' recreer la nouvelle police
                Me.recreer_style_selection()
                'mise à jour des barres d'outils
                Me.mettre_a_jour_barre_outil()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub couleurtexteStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles couleurtexteStripButton.Click
        couleur_texte()
    End Sub
    Private Sub couleurfondToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles couleurfondToolStripButton.Click
        couleur_arriereplan_texte()
    End Sub
    Private Sub retraitStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles retraitStripButton.Click
        indenter()
    End Sub
    Private Sub retirerretraitStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles retirerretraitStripButton.Click
        deindenter()
    End Sub
    Private Sub AlignementGaucheToolstripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AlignementGaucheToolstripButton.Click
        aligner_gauche()
    End Sub
    Private Sub centrerToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles centrerToolStripButton1.Click
        aligner_centre()
    End Sub
    Private Sub AlignementdroitToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AlignementdroitToolStripButton.Click
        aligner_droite()
    End Sub
    Private Sub pucesStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pucesStripButton.Click
        mettre_puces()
    End Sub


#End Region

    ''' <summary>
    ''' Opens clicked links with the shell's default handler for their scheme.
    ''' </summary>
    Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        'cliquer sur un lien va ouvrir dans navigateur défaut par défaut
        Dim lien As Uri = Nothing
        ' Only absolute URIs with an http, https, ftp or mailto scheme pass; relative text fails
        ' TryCreate and schemes such as file are ignored, so a click on them does nothing.
        If Uri.TryCreate(e.LinkText, UriKind.Absolute, lien) AndAlso _
            (lien.Scheme = Uri.UriSchemeHttp OrElse lien.Scheme = Uri.UriSchemeHttps OrElse _
             lien.Scheme = Uri.UriSchemeFtp OrElse lien.Scheme = Uri.UriSchemeMailto) Then
            Process.Start(lien.AbsoluteUri)
        End If
    End Sub
    ''' <summary>
    ''' Every caret move or selection change re-reads the format and refreshes the toolbar, which
    ''' keeps bold, italic, size and font controls in step with the text under the caret.
    ''' </summary>
    Private Sub RichTextBox1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.SelectionChanged
        Me.recuperer_style_selection()
        Me.mettre_a_jour_barre_outil()
    End Sub
    ''' <summary>
    ''' Fills the font combo box with the name of each installed family, in the order
    ''' FontFamily.Families returns them; clearing first lets the method be called again without
    ''' duplicating entries.
    ''' </summary>
    Public Sub initialiser_a_partir_options()

        'police texte 
        Try
            'police texte
            If Me.cboFontFamily.Items.Count > 0 Then Me.cboFontFamily.Items.Clear()
            Dim i As Integer
            ' Families is indexed from 0 to Length - 1, so an empty font list leaves the combo box
            ' empty without error.
            For i = 0 To System.Drawing.FontFamily.Families.Length - 1
                Me.cboFontFamily.Items.Add(System.Drawing.FontFamily.Families(i).Name)
            Next i

            If Me.cboFontFamily.Items.Count <> 0 Then
            Else
            End If
        Catch ex As Exception
        End Try

        'taille texte
        Try

        Catch ex As Exception
        End Try


        'couleur texte
        Try
        Catch ex As Exception
        End Try


        'couleur arrière plan
        Try
        Catch ex As Exception
        End Try


        'critère indéfini
        Try
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Walks a control tree and sets RenderMode on every child that exposes such a property, found
    ''' by name through TypeDescriptor so ToolStrips and other strip controls are handled without
    ''' knowing their types.
    ''' </summary>
    Private Sub SetRenderer(ByVal ctl As Control, _
        ByVal renderMode As ToolStripRenderMode)
        For Each child As Control In ctl.Controls

            ' Use TypeDescriptor to retrieve the RenderMode 
            ' property for whatever container we happen to pass in. 
            Dim props As System.ComponentModel.PropertyDescriptorCollection = _
                System.ComponentModel.TypeDescriptor.GetProperties(child)

            ' Check for and set the RenderMode property 
            Dim toolStripProperty As System.ComponentModel.PropertyDescriptor = _
                props("RenderMode")

            ' Controls with no RenderMode property return Nothing here and are skipped rather than
            ' failing.
            If (toolStripProperty IsNot Nothing) Then
                toolStripProperty.SetValue(child, renderMode)
            End If

            ' Are there any nested controls? 
            If (ctl.Controls.Count > 0) Then
                ' Recurses into each child so strips nested inside panels or containers are also
                ' reached.
                SetRenderer(child, renderMode)
            End If
        Next child
    End Sub
    Public Sub initialiser_menu_fichiers_recents()

    End Sub
    ''' <summary>
    ''' Opens a file path (typically from a recent-files list) using the same extension rules as
    ''' ouvrir: .txt as plain text, .rtf as rich text, anything else refused with a warning.
    ''' </summary>
    Public Sub ouvrir_recent(ByRef setting_recu As String)

        Try
            ' A missing path shows an error and returns without changing the document or the
            ' title.
            If My.Computer.FileSystem.FileExists(setting_recu) Then

                ' DirectoryInfo is used only to split the path into Name and Extension.
                Me.snom_fichier = New System.IO.DirectoryInfo(setting_recu)

                ' The comparison is exact, so an extension written in capitals, such as .TXT,
                ' falls to the unsupported-format warning.
                If snom_fichier.Extension = ".txt" Then
                    Me.RichTextBox1.Text = My.Computer.FileSystem.ReadAllText(setting_recu)
                    'reset document modifié par programme!
                    Me.document_modifie = False

                    Me.schemin_fichier = setting_recu

                    Me.Text = snom_fichier.Name
                ElseIf snom_fichier.Extension = ".rtf" Then
                    ' The one-argument LoadFile reads the file as RTF, so a file named .rtf whose
                    ' content is not RTF throws into the Catch below.
                    RichTextBox1.LoadFile(setting_recu)
                    'reset document modifié par programme!
                    Me.schemin_fichier = setting_recu
                    Me.document_modifie = False

                    Me.Text = snom_fichier.Name
                Else
                    MessageBox.Show("Ce format de fichier ne peut être ouvert, désolé", "Attention ...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox.Show("le fichier spécifié n'existe pas ou a été supprimé, il ne peut être ouvert, désolé", "Attention...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return

            End If
        Catch ex As Exception
            ' Unlike ouvrir, failures here are passed to the caller instead of being shown in a
            ' message box.
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Clearing the path makes the next save go through the Save As dialog.
    ''' </summary>
    Public Sub nouveau()
        Me.RichTextBox1.Clear()
        Me.schemin_fichier = ""
        Me.document_modifie = False
        ' New documents get this fixed window title until first saved.
        Me.Text = "Note de calcul"
    End Sub
    ''' <summary>
    ''' Shows an open dialog and loads the chosen .txt or .rtf file, then records its path and uses
    ''' its file name as the window title.
    ''' </summary>
    Public Sub ouvrir()

        Dim ODlg As New OpenFileDialog
        Try
            With ODlg
                ' The dialog itself rejects paths that do not exist, so the FileExists check below
                ' normally passes.
                .CheckFileExists = True
                .CheckPathExists = True
                .DereferenceLinks = True
                ' The filter offers .doc, but only .txt and .rtf are loaded; picking a .doc or any
                ' other file ends in the unsupported-format warning.
                .Filter = "Document texte (*.txt)|*.txt|Document au format RTF (*.rtf)|*.rtf|Word pour Windows (*.doc)|*.doc|Tous les documents (*.*)|*.*"
                .Multiselect = False
                .RestoreDirectory = True
                .ShowHelp = False
                .ShowReadOnly = False
                .ReadOnlyChecked = False
                .Title = "Choisir un fichier à ouvrir..."
                .ValidateNames = True
                ' Cancelling the dialog leaves the current document untouched.
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then


                    Try
                        ' Plain text replaces the whole content, so any earlier formatting in the
                        ' text box is dropped.
                        If My.Computer.FileSystem.FileExists(ODlg.FileName) Then
                            Me.snom_fichier = New System.IO.DirectoryInfo(ODlg.FileName)

                            If snom_fichier.Extension = ".txt" Then
                                Me.RichTextBox1.Text = My.Computer.FileSystem.ReadAllText(.FileName)
                                'reset document modifié par programme!
                                Me.document_modifie = False

                                Me.schemin_fichier = ODlg.FileName
                                Me.Text = snom_fichier.Name
                            ElseIf snom_fichier.Extension = ".rtf" Then
                                RichTextBox1.LoadFile(ODlg.FileName)
                                'reset document modifié par programme!
                                Me.schemin_fichier = ODlg.FileName
                                Me.document_modifie = False
                                Me.Text = snom_fichier.Name
                            Else
                                MessageBox.Show("Ce format de fichier ne peut être ouvert, désolé", "Attention ...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If

                        End If

                    Catch ex As Exception
                        ' The rethrow reaches the outer Catch, which reports the message and stack
                        ' trace to the user.
                        Throw ex

                    End Try

                End If
            End With
        Catch ex As Exception
            ' All open failures end here as a message box; the method never throws to its caller.
            MsgBox((ex.Message + ex.StackTrace), MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Saves to the current path in the format given by its extension; with no path yet it
    ''' delegates to Save As.
    ''' </summary>
    Public Sub enregistrer()
        ' An empty path means the document has never been saved.
        If Me.schemin_fichier <> "" Then
            Try

                ' The file must still exist; if it was deleted the user is told to use Save As and
                ' nothing is written.
                If My.Computer.FileSystem.FileExists(Me.schemin_fichier) Then
                    Me.snom_fichier = New System.IO.DirectoryInfo(Me.schemin_fichier)

                    ' sauvegarde
                    Select Case snom_fichier.Extension
                        ' WriteAllText with False overwrites the file with the plain text, losing
                        ' all formatting.
                        Case ".txt"
                            Try
                                My.Computer.FileSystem.WriteAllText(Me.schemin_fichier, RichTextBox1.Text, False)
                                Me.document_modifie = False
                                Me.Text = Me.snom_fichier.Name
                            Catch ex As Exception
                                MsgBox((ex.Message + ex.StackTrace), MsgBoxStyle.Exclamation, Me.Text)
                            End Try

                        Case ".rtf"
                            Try
                                RichTextBox1.SaveFile(Me.schemin_fichier)
                                Me.document_modifie = False
                                Me.Text = Me.snom_fichier.Name
                            Catch ex As Exception
                                MsgBox((ex.Message + ex.StackTrace), MsgBoxStyle.Exclamation, Me.Text)
                            End Try
                        ' Any other extension is not saved; the path stays set, so each later save
                        ' shows this message again until Save As is used.
                        Case Else
                            MessageBox.Show("format Word non reconnu")
                    End Select

                Else
                    ' The path is kept, so the next save hits this check again until Save As is
                    ' used.
                    MessageBox.Show("le fichier n'existe pas ou a été supprimé, sélectionner Enregistrer sous pour resauvegarder le fichier")
                End If
            Catch ex As Exception
                Throw ex
            End Try
        Else
            ' Lets one Save command serve both new and already saved documents.
            Me.enregistrer_sous()
        End If
    End Sub
    ''' <summary>
    ''' Asks for a target file, writes the content as .txt or .rtf according to the chosen
    ''' extension, and on success makes that file the current document.
    ''' </summary>
    Public Sub enregistrer_sous()
        Dim SDlg As New SaveFileDialog
        Try
            With SDlg
                .AddExtension = True
                .CheckPathExists = True
                .CreatePrompt = False
                .OverwritePrompt = True
                .ValidateNames = True
                .CheckFileExists = False
                ' This later assignment is the one in force, so the dialog accepts folder paths
                ' without checking them.
                .CheckPathExists = False
                .DereferenceLinks = True
                .Filter = "Document texte (*.txt)|*.txt|Document au format RTF (*.rtf)|*.rtf|Tous les documents (*.*)|*.*"
                .RestoreDirectory = False
                .ShowHelp = False
                .Title = "Sauvergarder sous..."
                .ValidateNames = True

                ' Cancelling leaves the path, title and modified flag unchanged.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    Try
                        ' The path is recorded only after a successful write, so a failed write
                        ' keeps the previous path as the current file.
                        Me.snom_fichier = New System.IO.DirectoryInfo(SDlg.FileName)

                        ' The extension decides the format, whatever filter the user had selected.
                        Select Case Me.snom_fichier.Extension
                            Case ".txt"
                                Try
                                    My.Computer.FileSystem.WriteAllText(.FileName, RichTextBox1.Text, False)
                                    Me.schemin_fichier = SDlg.FileName
                                    Me.Text = Me.snom_fichier.Name
                                    Me.document_modifie = False
                                Catch ex As Exception
                                    MsgBox((ex.Message + ex.StackTrace), MsgBoxStyle.Exclamation, Me.Text)
                                End Try
                            Case ".rtf"
                                Try
                                    RichTextBox1.SaveFile(SDlg.FileName)
                                    Me.schemin_fichier = SDlg.FileName
                                    Me.Text = Me.snom_fichier.Name
                                    Me.document_modifie = False
                                Catch ex As Exception
                                    MsgBox((ex.Message + ex.StackTrace), MsgBoxStyle.Exclamation, Me.Text)
                                End Try
                            ' An extension other than .txt or .rtf writes nothing and leaves the
                            ' previous path current.
                            Case Else
                                MessageBox.Show("format Word non reconnu", "Attention ...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End Select
                    Catch ex As Exception
                        ' The rethrow is caught by the outer handler and shown in a message box.
                        Throw ex
                    End Try

                End If
            End With
        Catch ex As Exception
            MsgBox((ex.Message + ex.StackTrace), MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Raises ExitApplication first so listeners can react while the form still exists, then
    ''' disposes the form.
    ''' </summary>
    Public Sub quitter()
        RaiseEvent ExitApplication(Me, EventArgs.Empty)
        Me.Dispose()
        Me.Finalize()
    End Sub
    ''' <summary>
    ''' Copies the selection's font family, size, bold, italic, underline, strikeout and both
    ''' colours into oStyle_selection.
    ''' </summary>
    Public Sub recuperer_style_selection()
        Try

            'police
            Dim font As System.Drawing.Font = Me.RichTextBox1.SelectionFont
            ' SelectionFont is Nothing when the selection mixes fonts; this line then throws, the
            ' Catch swallows it, and oStyle_selection keeps all its previous values, colours
            ' included.
            Me.oStyle_selection.police = font.FontFamily

            'taille        
            Me.oStyle_selection.taille = font.Size

            'gras
            Me.oStyle_selection.gras = font.Bold

            'italique
            Me.oStyle_selection.italic = font.Italic

            'souligné
            Me.oStyle_selection.souligne = font.Underline

            'barre
            Me.oStyle_selection.barre = font.Strikeout

            'couleur
            Me.oStyle_selection.couleur = Me.RichTextBox1.SelectionColor

            'couleur_fond
            Me.oStyle_selection.couleur_fond = Me.RichTextBox1.SelectionBackColor
        Catch ex As Exception
        End Try
    End Sub

    'fonction récréant une police selon les paramètres passés en oStyle_selection
    Public Sub recreer_style_selection()

        ' Builds a FontStyle from the four flags and applies font, size and colours to the whole
        ' selection in one pass.
        Try
            ' FontStyle starts as Regular (0), so each set flag is ORed in; for example gras and
            ' souligne true give Bold Or Underline, and all four false give a plain font.
            Dim styleSelectionne As FontStyle
            'récrée l'objet font en cours de modification
            If Me.oStyle_selection.gras = True Then styleSelectionne = FontStyle.Bold
            If Me.oStyle_selection.italic = True Then styleSelectionne = styleSelectionne Or FontStyle.Italic
            If Me.oStyle_selection.souligne = True Then styleSelectionne = styleSelectionne Or FontStyle.Underline
            If Me.oStyle_selection.barre = True Then styleSelectionne = styleSelectionne Or FontStyle.Strikeout

            ' The new Font replaces every character's font in the selection, so mixed fonts in a
            ' selection become uniform; a family that does not support the requested style makes
            ' the constructor throw and nothing is changed.
            Me.RichTextBox1.SelectionFont = New Font(Me.oStyle_selection.police, Me.oStyle_selection.taille, styleSelectionne)
            Me.RichTextBox1.SelectionBackColor = Me.oStyle_selection.couleur_fond
            Me.RichTextBox1.SelectionColor = Me.oStyle_selection.couleur
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Pushes oStyle_selection to the toolbar: font combo, size combo and the four style buttons;
    ''' each part has its own Try so a failure in one does not block the others.
    ''' </summary>
    Public Sub mettre_a_jour_barre_outil()

        'police
        Dim idxpolice As Integer
        Try

            ' Setting SelectedIndex below raises SelectedIndexChanged when the index differs,
            ' which runs the font combo handler and re-applies the style to the selection.
            Me.sFontselectionnee = Me.oStyle_selection.police.Name
            ' FindString matches by prefix and returns the first item starting with the name, so
            ' "Arial" selects "Arial" ahead of "Arial Black" only because it comes first in the
            ' list.
            idxpolice = Me.cboFontFamily.FindString(Me.sFontselectionnee.ToString)
            If idxpolice = -1 Then
                'police inconnue par windows : non gérée, pas changer
            Else
                Me.cboFontFamily.SelectedIndex = idxpolice
            End If
        Catch ex As Exception
        End Try
        'taille de la police
        Try

            ' Stored as an Object so its text can be compared with the combo items below.
            Me.sTailleselectionnee = Me.oStyle_selection.taille

            ' The match must be exact text, so a size of 10.5 is found only if the list holds that
            ' exact string.
            Dim idxtaille As Integer = Me.cboTaille.FindStringExact(Me.sTailleselectionnee.ToString)

            If idxtaille <> -1 Then
                Me.cboTaille.SelectedIndex = idxtaille
            Else
                ' A size missing from the list is written as combo text, which raises TextChanged
                ' and applies that size back to the selection.
                Me.cboTaille.Text = Me.oStyle_selection.taille.ToString
            End If
        Catch ex As Exception
        End Try

        ' Each style button's Checked state mirrors the matching flag from the last read
        ' selection.
        Try
            'gras
            If Me.oStyle_selection.gras = True Then GrasStripButton.Checked = True Else GrasStripButton.Checked = False
            'italic
            If Me.oStyle_selection.italic = True Then ItalicStripButton.Checked = True Else ItalicStripButton.Checked = False
            'souligné
            If Me.oStyle_selection.souligne = True Then soulignerStripButton.Checked = True Else soulignerStripButton.Checked = False
            'barre
            If Me.oStyle_selection.barre = True Then barrerStripButton.Checked = True Else barrerStripButton.Checked = False
        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Undo and the other edit commands swallow any exception, so a failed action is silent.
    ''' </summary>
    Public Sub annuler()
        Try
            Me.RichTextBox1.Undo()
        Catch ex As Exception
        End Try
    End Sub
    Public Sub retablir()
        Try
            Me.RichTextBox1.Redo()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Cut runs only when something is selected; an empty selection leaves the clipboard unchanged.
    ''' </summary>
    Public Sub couper()
        Try
            If Me.RichTextBox1.SelectionLength > 0 Then Me.RichTextBox1.Cut()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Copy and Paste act directly on the text box and the system clipboard without touching
    ''' oStyle_selection.
    ''' </summary>
    Public Sub copier()
        Try
            Me.RichTextBox1.Copy()
        Catch ex As Exception
        End Try
    End Sub
    Public Sub coller()
        Try
            Me.RichTextBox1.Paste()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Selects the entire content of the text box.
    ''' </summary>
    Public Sub selectionner_tout()
        Try
            Me.RichTextBox1.SelectAll()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Toggles bold on the selection: the read, flip, rebuild and refresh steps must run in this
    ''' order, since recreer_style_selection writes every field of oStyle_selection back to the
    ''' text.
    ''' </summary>
    Public Sub gras()
        'gérer style sélectionné
        Try
            ' Sous Mono, une sélection qui part du premier caractère lit et écrit le format d'un
            ' bloc vide à cet endroit tant qu'elle n'est pas refaite.
            Me.RichTextBox1.Select(Me.RichTextBox1.SelectionStart, Me.RichTextBox1.SelectionLength)

            ' recupérer parametres
            Me.recuperer_style_selection()
            ' definir nouveau style
            If Me.oStyle_selection.gras Then Me.oStyle_selection.gras = False Else Me.oStyle_selection.gras = True
            ' recreer la nouvelle police
            Me.recreer_style_selection()
            'mise à jour des barres d'outils
            Me.mettre_a_jour_barre_outil()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Toggles italic using the same read, flip, rebuild and refresh sequence as gras.
    ''' </summary>
    Public Sub italic()
        Try
            ' Same reselection as in gras, so the format read and written covers the whole
            ' selection.
            Me.RichTextBox1.Select(Me.RichTextBox1.SelectionStart, Me.RichTextBox1.SelectionLength)

            'récupérer parametres
            Me.recuperer_style_selection()
            ' definir la nouveel propriété
            If Me.oStyle_selection.italic Then Me.oStyle_selection.italic = False Else Me.oStyle_selection.italic = True
            ' recreer la nouvelle police
            Me.recreer_style_selection()
            'mise à jour des barres d'outils
            Me.mettre_a_jour_barre_outil()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Toggles underline on the selection with the same sequence as gras.
    ''' </summary>
    Public Sub souligner()
        Try
            Me.RichTextBox1.Select(Me.RichTextBox1.SelectionStart, Me.RichTextBox1.SelectionLength)
            'récupérer parametres
            Me.recuperer_style_selection()
            ' definir la nouveel propriété
            If Me.oStyle_selection.souligne Then Me.oStyle_selection.souligne = False Else Me.oStyle_selection.souligne = True
            ' recreer la nouvelle police
            Me.recreer_style_selection()
            'mise à jour des barres d'outils
            Me.mettre_a_jour_barre_outil()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Toggles strikeout on the selection with the same sequence as gras.
    ''' </summary>
    Public Sub barrer()
        Try
            Me.RichTextBox1.Select(Me.RichTextBox1.SelectionStart, Me.RichTextBox1.SelectionLength)
            'récupérer parametres
            Me.recuperer_style_selection()
            ' definir la nouveel propriété
            If Me.oStyle_selection.barre Then Me.oStyle_selection.barre = False Else Me.oStyle_selection.barre = True
            ' recreer la nouvelle police
            Me.recreer_style_selection()
            'mise à jour des barres d'outils
            Me.mettre_a_jour_barre_outil()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick a font in a dialog and applies it to the selection; if the dialog is
    ''' cancelled, the style read first is written back unchanged.
    ''' </summary>
    Public Sub police()
        Try
            'récupérer parametres
            Me.recuperer_style_selection()
            'mofifier police
            Me.changer_police()
            ' recreer la nouvelle police
            Me.recreer_style_selection()
            'mise à jour des barres d'outils
            Me.mettre_a_jour_barre_outil()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shows a font dialog and, on OK, copies family, size, the four style flags and the text
    ''' colour into oStyle_selection; applying them to the text is left to the caller.
    ''' </summary>
    Public Sub changer_police()

        ' configuration du dialogue

        Dim dlg As New FontDialog
        Try
            With dlg

                ' The dialog opens from its own default font and colour, not from the selection's.
                .Font = dlg.Font
                .ShowColor = True
                .ShowApply = True
                .ShowEffects = True
                .ShowHelp = False
                .Color = dlg.Color
                .AllowScriptChange = True
                .AllowSimulations = True
                .AllowVectorFonts = True
                .AllowVerticalFonts = False
                .FixedPitchOnly = False
                .FontMustExist = True
                ' Sizes are limited to 8 through 48 points in the dialog.
                .MaxSize = 48
                .MinSize = 8

                ' On Cancel oStyle_selection is left exactly as recuperer_style_selection filled
                ' it.
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Sous Mono, après un dialogue, la police et les couleurs iraient à un bloc
                    ' vide au début de la sélection tant qu'elle n'est pas refaite.
                    Me.RichTextBox1.Select(Me.RichTextBox1.SelectionStart, Me.RichTextBox1.SelectionLength)

                    oStyle_selection.police = .Font.FontFamily
                    oStyle_selection.gras = .Font.Bold
                    oStyle_selection.italic = .Font.Italic
                    oStyle_selection.souligne = .Font.Underline
                    oStyle_selection.barre = .Font.Strikeout
                    ' SizeInPoints is used so the stored size is in points, the unit
                    ' recreer_style_selection passes to the Font constructor.
                    oStyle_selection.taille = .Font.SizeInPoints
                    oStyle_selection.couleur = .Color
                End If
            End With
        Catch ex As Exception
            MsgBox((ex.Message + ex.StackTrace), MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick a text colour and applies it to the selection together with its current
    ''' font and background.
    ''' </summary>
    Public Sub couleur_texte()
        Try
            'récupérer parametres
            Me.recuperer_style_selection()
            'mofifier couleur
            Me.coloriser_texte()
            ' recreer la nouvelle police
            Me.recreer_style_selection()
            'mise à jour des barres d'outils
            Me.mettre_a_jour_barre_outil()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shows a colour dialog and, on OK, stores the colour as the text colour in oStyle_selection
    ''' and keeps the dialog's custom colours for the next call.
    ''' </summary>
    Public Sub coloriser_texte()
        ' configuration du dialogue
        Dim cdlg As New ColorDialog
        ' Static makes the custom-colour array survive between calls on this form; it starts with
        ' red, green and blue, packed by RGB in the same low-byte-red layout that CustomColors
        ' uses.
        Static couleurs_personnalisees As Integer() = New Integer() _
          {RGB(255, 0, 0), RGB(0, 255, 0), RGB(0, 0, 255)}
        Try
            With cdlg

                .Color = cdlg.Color
                ' The custom colours saved from the last accepted dialog are shown again.
                .CustomColors = couleurs_personnalisees
                .AllowFullOpen = True
                .AnyColor = True
                .FullOpen = True
                .SolidColorOnly = True
                .ShowHelp = False


                ' Cancelling leaves oStyle_selection and the saved custom colours unchanged.
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.RichTextBox1.Select(Me.RichTextBox1.SelectionStart, Me.RichTextBox1.SelectionLength)
                    oStyle_selection.couleur = .Color
                    ' Custom colours edited in an accepted dialog replace the saved set for later
                    ' calls.
                    couleurs_personnalisees = .CustomColors
                End If

                ' Reset runs after the results have been copied out, so it does not affect the
                ' chosen colour.
                cdlg.Reset()
            End With
        Catch ex As Exception
            MsgBox((ex.Message + ex.StackTrace), MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick a background colour and applies it to the selection with the same
    ''' sequence as couleur_texte.
    ''' </summary>
    Public Sub couleur_arriereplan_texte()
        Try
            'récupérer parametres
            Me.recuperer_style_selection()
            'mofifier couleur
            Me.coloriser_fond()
            ' recreer la nouvelle police
            Me.recreer_style_selection()
            'mise à jour des barres d'outils
            Me.mettre_a_jour_barre_outil()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Works like coloriser_texte but stores the choice as the background colour.
    ''' </summary>
    Public Sub coloriser_fond()
        ' configuration du dialogue
        Dim cdlg As New ColorDialog
        ' This Static array is separate from the one in coloriser_texte, so text and background
        ' colours keep their own custom palettes.
        Static couleurs_personnalisees As Integer() = New Integer() _
          {RGB(255, 0, 0), RGB(0, 255, 0), RGB(0, 0, 255)}
        Try
            With cdlg

                .Color = cdlg.Color
                .CustomColors = couleurs_personnalisees
                .AllowFullOpen = True
                .AnyColor = True
                .FullOpen = True
                .SolidColorOnly = True
                .ShowHelp = False


                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Me.RichTextBox1.Select(Me.RichTextBox1.SelectionStart, Me.RichTextBox1.SelectionLength)
                    oStyle_selection.couleur_fond = .Color
                    couleurs_personnalisees = .CustomColors
                End If

                cdlg.Reset()
            End With
        Catch ex As Exception
            MsgBox((ex.Message + ex.StackTrace), MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Increases the left indent of the selected paragraphs by 30 pixels per call.
    ''' </summary>
    Public Sub indenter()
        Try
            Me.RichTextBox1.SelectionIndent += 30
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reduces the left indent by 30 pixels; a zero indent is left as is.
    ''' </summary>
    Public Sub deindenter()
        Try

            If RichTextBox1.SelectionIndent = 0 Then
            Else
                Me.RichTextBox1.SelectionIndent -= 30

            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Alignment applies to whole paragraphs touched by the selection.
    ''' </summary>
    Public Sub aligner_gauche()
        Try
            Me.RichTextBox1.SelectionAlignment = HorizontalAlignment.Left
        Catch ex As Exception
        End Try
    End Sub
    Public Sub aligner_centre()
        Try
            Me.RichTextBox1.SelectionAlignment = HorizontalAlignment.Center
        Catch ex As Exception
        End Try
    End Sub
    Public Sub aligner_droite()
        Try
            Me.RichTextBox1.SelectionAlignment = HorizontalAlignment.Right
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Toggles bullets based on the button's own checked state rather than on the selection, since
    ''' mettre_a_jour_barre_outil never updates that button.
    ''' </summary>
    Public Sub mettre_puces()
        Try
            If Me.pucesStripButton.Checked Then
                Me.RichTextBox1.SelectionBullet = False
                Me.pucesStripButton.Checked = False
            Else
                Me.RichTextBox1.SelectionBullet = True
                Me.pucesStripButton.Checked = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Inserts a picture at the caret by loading it as a Bitmap, putting it on the clipboard and
    ''' pasting it in bitmap format.
    ''' </summary>
    Public Sub inserer_image()
        Dim ODlg As New OpenFileDialog
        Try
            With ODlg
                ' Unsupported files picked through the all-files entry fail in the Bitmap
                ' constructor and are reported by the Catch.
                .Filter = "Toutes les images (*.jpg,*.jpeg, *.png,*.bmp,*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif|Tous les fichiers|*.*"
                .Multiselect = False
                .RestoreDirectory = True
                .ShowHelp = False
                .ShowReadOnly = False
                .ReadOnlyChecked = False
                .Title = "Choisir une image ..."
            End With
            If ODlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim bmp As New Bitmap(ODlg.FileName)
                ' This replaces whatever the user had on the clipboard; with copy False the data
                ' is not kept once the application exits.
                Clipboard.SetDataObject(bmp, False)
                ' Pasting with an explicit bitmap format makes the text box embed the image
                ' instead of pasting text.
                RichTextBox1.Paste(DataFormats.GetFormat(DataFormats.Bitmap))
            End If
        Catch ex As Exception
            MsgBox((ex.Message + ex.StackTrace), MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub
    ''' <summary>
    ''' Shows a maximized preview of PrintDocument1, which runs the same BeginPrint, PrintPage and
    ''' EndPrint handlers as real printing.
    ''' </summary>
    Public Sub apercu_avant_impression()
        Dim PPDlg As New PrintPreviewDialog
        ' Sous Mono, l'aperçu laisse son propre contrôleur sur PrintDocument1, et Imprimer ne
        ' ferait plus qu'un autre aperçu.
        Dim oControleur As System.Drawing.Printing.PrintController = Me.PrintDocument1.PrintController
        PPDlg.WindowState = FormWindowState.Maximized
        PPDlg.Document = Me.PrintDocument1
        PPDlg.ShowDialog()
        ' Restoring the controller lets a later imprimer send pages to the printer.
        Me.PrintDocument1.PrintController = oControleur
        PPDlg.Dispose()
    End Sub
    ''' <summary>
    ''' Prints PrintDocument1 through the print dialog; cancelling prints nothing.
    ''' </summary>
    Public Sub imprimer()
        ' Sous Mono, le dialogue d'impression laisse son contrôleur sur PrintDocument1, et l'aperçu
        ' suivant imprimerait au lieu de montrer les pages.
        Dim oControleur As System.Drawing.Printing.PrintController = Me.PrintDocument1.PrintController
        PrintDialog1.Document = Me.PrintDocument1
        If PrintDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Print runs BeginPrint, then PrintPage once per page until HasMorePages is False,
            ' then EndPrint.
            Me.PrintDocument1.Print()
        End If
        ' Restored whether or not the user printed, so the next preview still shows pages.
        Me.PrintDocument1.PrintController = oControleur

    End Sub
    ''' <summary>
    ''' Renders (or, with measureOnly, only measures) characters charFrom to charTo into the page's
    ''' margin area with EM_FORMATRANGE and returns the control's answer, the index of the first
    ''' character that did not fit; PrintPage uses that as the start of the next page.
    ''' </summary>
    Public Function FormatRange(ByVal measureOnly As Boolean, _
       ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal charFrom As Integer, _
                       ByVal charTo As Integer) As Integer
        ' Specify which characters to print
        Dim cr As STRUCT_CHAR_RANGE
        ' The range runs from the first character not yet printed to the end of the text.
        cr.cpMin = charFrom
        cr.cpMax = charTo

        ' Specify the area inside page margins
        Dim rc As STRUCT_RECT
        ' Margins come in hundredths of an inch and are turned into twips, the unit EM_FORMATRANGE
        ' expects.
        rc.top = HundredthInchToTwips(e.MarginBounds.Top)
        rc.bottom = HundredthInchToTwips(e.MarginBounds.Bottom)
        rc.left = HundredthInchToTwips(e.MarginBounds.Left)
        rc.right = HundredthInchToTwips(e.MarginBounds.Right)

        ' Specify the page area
        Dim rcPage As STRUCT_RECT
        ' The full page rectangle is passed too, as the control needs both the page and the
        ' printable area.
        rcPage.top = HundredthInchToTwips(e.PageBounds.Top)
        rcPage.bottom = HundredthInchToTwips(e.PageBounds.Bottom)
        rcPage.left = HundredthInchToTwips(e.PageBounds.Left)
        rcPage.right = HundredthInchToTwips(e.PageBounds.Right)

        ' Get device context of output device
        Dim hdc As IntPtr
        ' While the HDC is held the Graphics object must not be drawn on; it is released below
        ' once the message returns.
        hdc = e.Graphics.GetHdc

        ' Fill in the FORMATRANGE structure
        Dim fr As STRUCT_FORMAT_RANGE
        fr.chrg = cr
        fr.hdc = hdc
        ' The same device context is used both to measure the layout and to draw it.
        fr.hdcTarget = hdc
        fr.rc = rc
        fr.rcPage = rcPage

        'if we are doing range calculation, don't print and set flag to false so it
        'won't print when calculation is complete
        Dim format As Integer
        ' A zero wParam makes the control compute the layout without drawing.
        If measureOnly = True Then
            format = 0
        Else : format = 1
        End If

        ' Allocate memory for the FORMATRANGE struct and
        ' copy contents of our struct to this memory
        Dim lparam As IntPtr
        ' The structure is copied into unmanaged memory because SendMessage receives only a
        ' pointer for lParam.
        lparam = Runtime.InteropServices.Marshal.AllocCoTaskMem(Runtime.InteropServices.Marshal.SizeOf(fr))
        ' False is passed since the block is freshly allocated and holds no earlier structure to
        ' free.
        Runtime.InteropServices.Marshal.StructureToPtr(fr, lparam, False)

        ' Send the rendered data for printing 
        Dim res As Integer
        ' The return value is the index of the first character that did not fit in the rectangle.
        res = SendMessage(Me.RichTextBox1.Handle, EM_FORMATRANGE, _
                           format, lparam)

        ' Free the block of memory allocated 
        Runtime.InteropServices.Marshal.FreeCoTaskMem(lparam)

        ' Release the device context handle obtained by a previous call
        e.Graphics.ReleaseHdc(hdc)

        ' For example, with 5000 characters of text and 1800 fitting on page one, this returns
        ' 1800 and page two starts there.
        Return res
    End Function
    ''' <summary>
    ''' Converts hundredths of an inch to twips: an inch is 1440 twips, so one hundredth is 14.4; a
    ''' 1-inch margin of 100 gives 1440.
    ''' </summary>
    Private Function HundredthInchToTwips(ByVal n As Integer) As Integer
        ' Convert.ToInt32 rounds to the nearest whole twip, ties to even.
        Return Convert.ToInt32(n * 14.4)
    End Function
    ''' <summary>
    ''' Sends EM_FORMATRANGE with a null structure pointer, which tells the control to free the
    ''' formatting data it cached during printing; called from EndPrint.
    ''' </summary>
    Public Sub FormatRangeDone()
        ' A zero pointer is the signal for the control to release its cache rather than format
        ' anything.
        Dim lparam As New IntPtr(0)
        SendMessage(Me.RichTextBox1.Handle, EM_FORMATRANGE, _
                                   0, lparam)
    End Sub

    ''' <summary>
    ''' Sets the font face of the selection through EM_SETCHARFORMAT; returns True when the control
    ''' reports success.
    ''' </summary>
    Public Function SetSelectionFont(ByVal face As String) As Boolean


        Dim cf As STRUCT_CHAR_FORMAT = New STRUCT_CHAR_FORMAT
        ' cbSize tells the control which CHARFORMAT layout it is receiving, so it must equal the
        ' marshalled size.
        cf.cbSize = Runtime.InteropServices.Marshal.SizeOf(cf)
        cf.dwMask = Convert.ToUInt32(CFM_FACE)
        ' Only the face name is marked in dwMask, so the array must exist even though the other
        ' fields stay zero and are ignored.
        cf.szFaceName = New Char(32) {}
        ' At most 31 characters are copied, so the name always leaves a zero character in the 32
        ' marshalled as its terminator; for example a 40-character name is cut to its first 31.
        face.CopyTo(0, cf.szFaceName, 0, Math.Min(31, face.Length))

        ' Allocate memory for the CHARFORMAT structure and
        ' copy contents of our structure to this memory
        Dim lparam As IntPtr
        lparam = Runtime.InteropServices.Marshal.AllocCoTaskMem(Runtime.InteropServices.Marshal.SizeOf(cf))
        Runtime.InteropServices.Marshal.StructureToPtr(cf, lparam, False)

        ' Send the CHARFORMAT data to the control 
        Dim res As Integer = SendMessage(RichTextBox1.Handle, EM_SETCHARFORMAT, SCF_SELECTION, lparam)
        Runtime.InteropServices.Marshal.FreeCoTaskMem(lparam)
        ' EM_SETCHARFORMAT returns nonzero on success, zero on failure.
        If res <> 0 Then
            Return True
        End If
        Return False

    End Function
    ''' <summary>
    ''' Sets the selection's font size in whole points through EM_SETCHARFORMAT; the control takes
    ''' the height in twips, 20 per point, so 12 points becomes 240.
    ''' </summary>
    Public Function SetSelectionSize(ByVal size As Integer) As Boolean


        Dim cf As STRUCT_CHAR_FORMAT = New STRUCT_CHAR_FORMAT
        cf.cbSize = Runtime.InteropServices.Marshal.SizeOf(cf)
        ' Only the size attribute is marked in the mask, so font face and effects are left
        ' untouched.
        cf.dwMask = Convert.ToUInt32(CFM_SIZE)
        ' size is in twips 
        cf.yHeight = size * 20

        ' Allocate memory for the CHARFORMAT structure and
        ' copy contents of our structure to this memory
        Dim lparam As IntPtr
        lparam = Runtime.InteropServices.Marshal.AllocCoTaskMem(Runtime.InteropServices.Marshal.SizeOf(cf))
        Runtime.InteropServices.Marshal.StructureToPtr(cf, lparam, False)

        ' Send the CHARFORMAT data to the control 
        Dim res As Integer = SendMessage(RichTextBox1.Handle, EM_SETCHARFORMAT, SCF_SELECTION, lparam)
        Runtime.InteropServices.Marshal.FreeCoTaskMem(lparam)
        If res <> 0 Then
            Return True
        End If

        Return False

    End Function
    ''' <summary>
    ''' Turns bold on or off for the selection; the mask names bold as the attribute to change, and
    ''' the effect value sets it (CFE_BOLD) or clears it (0).
    ''' </summary>
    Public Function SetSelectionBold(ByVal bold As Boolean) As Boolean

        If bold = True Then
            Return SetSelectionStyle(CFM_BOLD, CFE_BOLD)
        Else
            Return SetSelectionStyle(CFM_BOLD, 0)
        End If
    End Function
    Public Function SetSelectionItalic(ByVal italic As Boolean) As Boolean

        If italic = True Then
            Return SetSelectionStyle(CFM_ITALIC, CFE_ITALIC)
        Else
            Return SetSelectionStyle(CFM_ITALIC, 0)
        End If
    End Function
    Public Function SetSelectionUnderlined(ByVal underlined As Boolean) As Boolean

        If underlined = True Then
            Return SetSelectionStyle(CFM_UNDERLINE, CFE_UNDERLINE)
        Else
            Return SetSelectionStyle(CFM_UNDERLINE, 0)
        End If
    End Function
    ''' <summary>
    ''' Sends one CHARFORMAT where mask selects the attributes to change and effect holds their new
    ''' bit values; attributes not in mask are left as they are, for example mask CFM_ITALIC with
    ''' effect 0 clears only italic.
    ''' </summary>
    Private Function SetSelectionStyle(ByVal mask As Integer, ByVal effect As Integer) As Boolean


        Dim cf As STRUCT_CHAR_FORMAT = New STRUCT_CHAR_FORMAT
        cf.cbSize = Runtime.InteropServices.Marshal.SizeOf(cf)
        ' Mask and effect are passed as Integers here, so CFM_SIZE, CFM_COLOR and the other high
        ' flags are not meant for this method.
        cf.dwMask = Convert.ToUInt32(mask)
        ' A zero effect with a nonzero mask clears those attributes rather than leaving them
        ' alone.
        cf.dwEffects = Convert.ToUInt32(effect)

        ' Allocate memory for the CHARFORMAT structure and
        ' copy contents of our structure to this memory
        Dim lparam As IntPtr
        lparam = Runtime.InteropServices.Marshal.AllocCoTaskMem(Runtime.InteropServices.Marshal.SizeOf(cf))
        Runtime.InteropServices.Marshal.StructureToPtr(cf, lparam, False)

        ' Send the CHARFORMAT structure to the control to set its properties
        Dim res As Integer = SendMessage(Me.RichTextBox1.Handle, EM_SETCHARFORMAT, SCF_SELECTION, lparam)
        Runtime.InteropServices.Marshal.FreeCoTaskMem(lparam)
        ' Nonzero from the control means the format was applied.
        If res <> 0 Then
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Resets the character position and page counter at the start of every print or preview run,
    ''' so each run starts from the first character and page 1.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        m_nFirstCharOnPage = 0
        Me.ipage = 1
    End Sub
    ''' <summary>
    ''' Frees the control's cached formatting once the last page is done.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        Me.FormatRangeDone()
    End Sub
    ''' <summary>
    ''' Prints one page: formats text from m_nFirstCharOnPage into the margins, draws the page
    ''' number, and requests another page while characters remain.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim Bigfont As New Font("Microsoft Sans Serif", 10)
        ' Default page settings give the paper size and margins in hundredths of an inch, the same
        ' unit the page Graphics draws in.
        Dim PrintA4 As System.Drawing.Printing.PageSettings = Me.PrintDocument1.DefaultPageSettings
        ' For an A4 sheet (827 by 1169) with 100 margins on every side, PrintableWidth is 627 and
        ' PrintableHeight 1069, so the page label goes at 717 by 1119.
        Dim PrintableWidth As Integer = PrintA4.PaperSize.Width - PrintA4.Margins.Left - PrintA4.Margins.Right
        Dim PrintableHeight As Integer = PrintA4.PaperSize.Height - PrintA4.Margins.Top

        ' The returned index becomes the start of the next page.
        m_nFirstCharOnPage = Me.FormatRange(False, e, m_nFirstCharOnPage, Me.RichTextBox1.Text.Length)
        ' The page label is drawn after the text, so it sits on top of anything rendered at that
        ' spot.
        e.Graphics.DrawString("page: " + CStr(Me.ipage), Bigfont, Brushes.Black, PrintableWidth + 90, PrintableHeight + 50)
        ' If the returned index reaches the text length everything has been printed; otherwise
        ' another PrintPage call follows with the new start.
        If m_nFirstCharOnPage < Me.RichTextBox1.Text.Length Then

            Me.ipage = Me.ipage + 1
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
        Bigfont.Dispose()
    End Sub

#Region "structures"
    ' Formatting information when drawing texts on device contexts
    <StructLayout(LayoutKind.Sequential)> _
        Private Structure STRUCT_CHAR_FORMAT
        ''' <summary>
        ''' Field order and sizes follow the native CHARFORMAT layout, since the control reads the
        ''' structure by position.
        ''' </summary>
        Dim cbSize As Int32
        Dim dwMask As UInt32
        Dim dwEffects As UInt32
        Dim yHeight As Int32
        Dim yOffset As Int32
        Dim crTextColor As Int32
        ''' <summary>
        ''' Single bytes keep the layout aligned with the native structure before the face name.
        ''' </summary>
        Dim bCharSet As Byte
        Dim bPitchAndFamily As Byte
        ''' <summary>
        ''' The face name is marshalled inline as a fixed block of 32 characters, as the native
        ''' structure expects.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=32)> _
        Dim szFaceName() As Char
    End Structure

    ' Describes the range of characters to be formatted 
    <StructLayout(LayoutKind.Sequential)> _
        Private Structure STRUCT_CHAR_RANGE
        ' First character of range (0 for start of doc)
        Dim cpMin As Int32
        ' Last character of range (-1 for end of doc)
        Dim cpMax As Int32
    End Structure

    ' Specfies range of character and thee target device data needed when sending EM_FORMATRANGE to a rich edit control 
    <StructLayout(LayoutKind.Sequential)> _
        Private Structure STRUCT_FORMAT_RANGE
        ' Device Context of the device on which to render
        Dim hdc As IntPtr
        ' Device context of the device for which to format
        ' (same as hdc is usually used)
        Dim hdcTarget As IntPtr
        ' Region of the device to be used in rendering 
        Dim rc As STRUCT_RECT
        ' Region of the device representing the entire page
        Dim rcPage As STRUCT_RECT
        ' Range of chars to format
        Dim chrg As STRUCT_CHAR_RANGE
    End Structure

    'order of coordinates in rectangle
    <StructLayout(LayoutKind.Sequential)> _
        Private Structure STRUCT_RECT
        ''' <summary>
        ''' Coordinates are in twips when this structure is used with EM_FORMATRANGE.
        ''' </summary>
        Dim left As Int32
        Dim top As Int32
        Dim right As Int32
        Dim bottom As Int32
    End Structure

    ' calling the sendmessage API from user32
    <System.Runtime.InteropServices.DllImport("user32.dll")> _
        Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As Integer
    End Function

    ' constants to change font options 
    Private SCF_SELECTION As Integer = &H1
    ''' <summary>
    ''' Scope flag applying a format to the word at the selection; not used by the methods shown.
    ''' </summary>
    Private SCF_WORD As Integer = &H2
    ''' <summary>
    ''' Scope flag applying a format to all of the text; not used by the methods shown.
    ''' </summary>
    Private SCF_ALL As Integer = &H4

    ''' <summary>
    ''' CFM_ flags mark which attributes of a CHARFORMAT are valid; the matching CFE_ flags give the
    ''' value of each effect bit.
    ''' </summary>
    Private Const CFM_BOLD As Long = &H1
    Private Const CFM_ITALIC As Long = &H2
    Private Const CFM_UNDERLINE As Long = &H4
    Private Const CFM_STRIKEOUT As Long = &H8
    Private Const CFM_PROTECTED As Long = &H10
    Private Const CFM_LINK As Long = &H20
    ''' <summary>
    ''' The L suffix keeps this value positive at 2147483648, which Convert.ToUInt32 accepts;
    ''' written as an Integer literal it would be negative and the conversion would throw.
    ''' </summary>
    Private Const CFM_SIZE As Long = &H80000000L
    Private Const CFM_COLOR As Long = &H40000000
    Private Const CFM_FACE As Long = &H20000000
    Private Const CFM_OFFSET As Long = &H10000000
    Private Const CFM_CHARSET As Long = &H8000000

    ''' <summary>
    ''' Effect bits share their positions with the corresponding CFM_ mask bits, so bold is bit 1 in
    ''' both.
    ''' </summary>
    Private Const CFE_BOLD As Long = &H1
    Private Const CFE_ITALIC As Long = &H2
    Private Const CFE_UNDERLINE As Long = &H4
    Private Const CFE_STRIKEOUT As Long = &H8
    Private Const CFE_PROTECTED As Long = &H10
    Private Const CFE_LINK As Long = &H20
    ''' <summary>
    ''' Effect bit meaning the default text colour, rather than crTextColor, is used.
    ''' </summary>
    Private Const CFE_AUTOCOLOR As Long = &H40000000

    'API constants 
    Private Const EM_GETCHARFORMAT As Integer = WM_USER + 58
    ''' <summary>
    ''' EM_ messages are numbered from WM_USER; this one sends a CHARFORMAT for the scope given in
    ''' wParam.
    ''' </summary>
    Private Const EM_SETCHARFORMAT As Integer = WM_USER + 68
    ''' <summary>
    ''' Base for the private message numbers above; constant order does not matter in VB, so the
    ''' messages can be declared before it.
    ''' </summary>
    Private Const WM_USER As Integer = &H400
    ''' <summary>
    ''' The message that both measures and renders text ranges onto a device context for printing.
    ''' </summary>
    Private Const EM_FORMATRANGE As Integer = (WM_USER + 57)
#End Region

End Class
