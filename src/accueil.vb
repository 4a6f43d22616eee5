''' <summary>
''' Fenêtre principale : les blogs enregistrés, puis les messages, commentaires et catégories du
''' blog choisi. Elle ne fait que choisir les fonctions de fonctions (fichiers) et de xmlWord (blog)
''' à appeler, selon que le blog est en ligne ou non.
''' </summary>
Public Class accueil
    ''' <summary>
    ''' Set from the chosen profile and used as the key for that blog's post files and its offline
    ''' post counter; because of that, the delete button removes whichever blog was last opened.
    ''' </summary>
    Public blogId As Integer
    ''' <summary>
    ''' Holds the result of testPing for the chosen blog, so True means the blog opened offline.
    ''' Every handler below uses it to choose between working only on local files and calling
    ''' xmlWord first.
    ''' </summary>
    Public noConnexion As Boolean
    Public adress As String
    Public login As String
    Public pass As String

    ''' <summary>
    ''' Each entry is indexed as 0 name, 1 id, 2 address, 3 login, 4 password, and the list is in
    ''' the same order as ListBoxBlog, so a SelectedIndex there is also an index here.
    ''' </summary>
    Dim profils As List(Of String())
    ''' <summary>
    ''' Kept parallel to ListBoxPost, where item i is the title read from file i. postChoisi and the
    ''' open button depend on this, so the two must only be rebuilt together, as
    ''' updateListMessageOff does.
    ''' </summary>
    Dim fichiersPost As New List(Of String)
    ''' <summary>
    ''' Kept parallel to ListBoxCom in the same way, and rebuilt only by afficherComs.
    ''' </summary>
    Dim fichiersCom As New List(Of String)

    Private Sub accueil_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        afficherBlogs()
    End Sub

    '#########################
    ' BLOGS
    '#########################

    Private Sub afficherBlogs()
        ' The list is replaced as a whole and the list box is refilled from it, so indexes stay
        ' aligned even after a profile is added or deleted.
        profils = fonctions.getListProfilFichier()
        ListBoxBlog.Items.Clear()
        For Each profil As String() In profils
            ListBoxBlog.Items.Add(profil(0))
        Next
    End Sub

    'choix d'un blog : en ligne si son hôte répond au ping
    Private Sub ListBoxBlog_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxBlog.SelectedIndexChanged
        If ListBoxBlog.SelectedIndex < 0 Then Return
        Dim profil As String() = profils(ListBoxBlog.SelectedIndex)
        ' Option Strict is off, so the stored id text is converted to Integer here; a non-numeric
        ' id would throw InvalidCastException.
        blogId = profil(1)
        adress = profil(2)
        login = profil(3)
        pass = profil(4)
        ' New Uri throws UriFormatException on an address that is not absolute, so a bad saved
        ' address fails before any ping. The result goes straight into noConnexion, so an
        ' unresolvable or silent host gives offline mode.
        noConnexion = fonctions.testPing(New Uri(adress).Host)

        PanelBlog.Enabled = True
        ' Synchronisation needs the blog, so the button is only usable online.
        ButtonSynchro.Enabled = Not noConnexion
        If noConnexion Then
            LabelMode.Text = "Hors ligne"
            LabelTitre.Text = fonctions.getNomBlogFichier()
            updateListMessageOff()
        Else
            LabelMode.Text = "En ligne"
            LabelTitre.Text = xmlWord.getTitleBlog()
            ' Going online runs a full synchronisation through the button handler. That handler
            ' ends in updateListMessageOff, so both branches end up listing posts from the local
            ' files.
            ButtonSynchro_Click(sender, e)
        End If
    End Sub

    Private Sub ButtonAjouterBlog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAjouterBlog.Click
        ' No profile, counter or folder is written when the check fails.
        If xmlWord.testConnexion(TextBoxAdresse.Text, TextBoxLogin.Text, TextBoxPass.Text) = "False" Then
            MessageBox.Show("Connexion au blog impossible, vérifiez l'adresse, le login et le mot de passe", "Ajout de blog", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' The new id is one above the saved counter, for example 2 when the counter holds 1. The
        ' counter is only updated after the profile is written, and it only grows here, so a
        ' deleted blog's id is not given out again.
        Dim id As Integer = fonctions.getCptBlog() + 1
        fonctions.addProfilFichier(TextBoxNom.Text, id, TextBoxAdresse.Text, TextBoxLogin.Text, TextBoxPass.Text)
        fonctions.updateCptBlog(id)

        afficherBlogs()
        ' Selecting the last item fires SelectedIndexChanged, which opens the new blog. This
        ' relies on getListProfilFichier returning the new profile last.
        ListBoxBlog.SelectedIndex = ListBoxBlog.Items.Count - 1
    End Sub

    Private Sub ButtonSupprimerBlog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSupprimerBlog.Click
        If ListBoxBlog.SelectedIndex < 0 Then Return
        ' Uses blogId rather than SelectedIndex. The two agree because changing the selection
        ' always sets blogId first.
        fonctions.deleteProfilFichier(blogId)
        PanelBlog.Enabled = False
        LabelTitre.Text = ""
        LabelMode.Text = ""
        ListBoxPost.Items.Clear()
        ListBoxCateg.Items.Clear()
        afficherBlogs()
    End Sub

    'envoie les changements en attente puis recharge les copies locales depuis le blog
    Private Sub ButtonSynchro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSynchro.Click
        ' Show, Refresh and DoEvents let the loading window paint before synchroniser blocks the
        ' UI thread.
        Chargement.Show()
        Chargement.Refresh()
        Application.DoEvents()
        Synchronisation.synchroniser()
        Chargement.Close()
        updateListMessageOff()
    End Sub

    '#########################
    ' MESSAGES
    '#########################

    Public Sub updateListMessageOff()
        fichiersPost = fonctions.getPostByBlogId(blogId)
        ListBoxPost.Items.Clear()
        For Each fichier As String In fichiersPost
            ' Only titles are shown, in file order, so ListBoxPost stays aligned with
            ' fichiersPost.
            ListBoxPost.Items.Add(fonctions.getPostIdText(fichier, "titre"))
        Next
        ' Clearing ListBoxPost leaves no selection, so afficherComs empties the comment list;
        ' categories are reloaded too.
        afficherComs()
        afficherCategs()
    End Sub

    ''' <summary>
    ''' The caller must have checked that a post is selected: index -1 into fichiersPost throws
    ''' ArgumentOutOfRangeException. The post_id text is converted to Integer on return.
    ''' </summary>
    Private Function postChoisi() As Integer
        Return fonctions.getPostIdText(fichiersPost(ListBoxPost.SelectedIndex), "post_id")
    End Function

    Private Sub ButtonOuvrirPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOuvrirPost.Click
        If ListBoxPost.SelectedIndex < 0 Then Return
        Dim fichier As String = fichiersPost(ListBoxPost.SelectedIndex)
        'une fenêtre d'édition déjà ouverte garderait le message précédent
        If editVisuPost.Visible Then editVisuPost.Close()
        ' The two flags are stored as text. Only the exact lowercase "true" gives a checked box,
        ' because the comparison is case-sensitive.
        editVisuPost.addVisuInfo(fonctions.getPostIdText(fichier, "titre"), fonctions.getPostIdText(fichier, "contenu"), fonctions.getPostIdText(fichier, "categ"), fonctions.getPostIdText(fichier, "post_id"), fonctions.getPostIdText(fichier, "auteur"), fonctions.getPostIdText(fichier, "date"), fonctions.getPostIdText(fichier, "autoriserCom") = "true", fonctions.getPostIdText(fichier, "autoriserPing") = "true")
        editVisuPost.Show()
    End Sub

    Private Sub ButtonPublier_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPublier.Click
        ' Only an empty title is refused; empty content is allowed.
        If TextBoxTitre.Text.Length = 0 Then
            MessageBox.Show("Veulliez remplir le tire", "Edition de message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Typed Object because addPostBlog gives back either an id or a Boolean. Offline, the id
        ' comes from the blog's local counter instead.
        Dim postId As Object
        If noConnexion Then
            postId = fonctions.getCptOffline(blogId)
        Else
            postId = xmlWord.addPostBlog(TextBoxTitre.Text, RichTextBoxContenu.Text, ComboBoxCateg.Text, CheckBoxPing.Checked, CheckBoxCom.Checked)
            ' A Boolean result means the blog call failed, so nothing is written locally.
            If TypeOf postId Is Boolean Then Return
        End If
        fonctions.ecrirePostFichier(blogId, postId, TextBoxTitre.Text, RichTextBoxContenu.Text, ComboBoxCateg.Text, CheckBoxCom.Checked, CheckBoxPing.Checked, Now, login, True)
        If noConnexion Then
            ' The counter moves on only after the file is written. If it gave n, the post is saved
            ' as n and the counter becomes n + 1, with late-bound addition on the Object.
            fonctions.updateCptOffline(blogId, postId + 1)
        End If

        TextBoxTitre.Clear()
        RichTextBoxContenu.Clear()
        updateListMessageOff()
    End Sub

    'hors ligne, un message du blog (id sous 100000) est mis dans la file delTmp.msg
    Private Sub ButtonSupprimerPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSupprimerPost.Click
        If ListBoxPost.SelectedIndex < 0 Then Return
        Dim postId As Integer = postChoisi()
        If noConnexion Then
            ' Ids of 100000 and up are not queued; only their local file is removed below.
            If postId < 100000 Then
                fonctions.updateMsgDelTemp(postId)
            End If
        ElseIf Not xmlWord.delPostBlog(postId) Then
            Return
        End If
        fonctions.deletePostFichier(postId)
        updateListMessageOff()
    End Sub

    '#########################
    ' COMMENTAIRES
    '#########################

    Private Sub ListBoxPost_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBoxPost.SelectedIndexChanged
        afficherComs()
    End Sub

    Private Sub afficherComs()
        ListBoxCom.Items.Clear()
        ' With no post selected, the comment list stays empty.
        If ListBoxPost.SelectedIndex < 0 Then Return
        fichiersCom = fonctions.getComByPostId(postChoisi())
        For Each fichier As String In fichiersCom
            ' Each line shows the author and index 0 of the content value. Lines are added in
            ' fichiersCom order so ListBoxCom indexes map back to files.
            ListBoxCom.Items.Add(fonctions.getPostIdText(fichier, "auteur") & " : " & fonctions.getPostIdText(fichier, "contenu")(0))
        Next
    End Sub

    Private Sub ButtonOuvrirCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOuvrirCom.Click
        If ListBoxCom.SelectedIndex < 0 Then Return
        Dim fichier As String = fichiersCom(ListBoxCom.SelectedIndex)
        ' Closing first keeps a form that is already open from still showing the previous comment.
        If editVisuCom.Visible Then editVisuCom.Close()
        editVisuCom.addVisuForm(fonctions.getPostIdText(fichier, "post_id"), fonctions.getPostIdText(fichier, "com_id"), fonctions.getPostIdText(fichier, "contenu"), fonctions.getPostIdText(fichier, "date"), fonctions.getPostIdText(fichier, "auteur"))
        editVisuCom.Show()
    End Sub

    Private Sub ButtonCommenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCommenter.Click
        If ListBoxPost.SelectedIndex < 0 Then Return
        If TextBoxCom.Text.Length = 0 Then
            MessageBox.Show("Veulliez écrire quelque chose", "Edition de commentaire", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' The comment is filed under the selected post, and offline comment ids are counted per
        ' post.
        Dim postId As Integer = postChoisi()
        Dim comId As Object
        If noConnexion Then
            comId = fonctions.getCptComOffline(postId)
        Else
            comId = xmlWord.addComBlog(postId, TextBoxCom.Text, login)
            ' A Boolean back from the blog means failure, and no local file is written.
            If TypeOf comId Is Boolean Then Return
        End If
        fonctions.ecrireComFichier(postId, comId, TextBoxCom.Text, Now, login)
        If noConnexion Then
            ' The per-post counter advances after the write, for example from n to n + 1.
            fonctions.updateCptComOffline(postId, comId + 1)
        End If

        TextBoxCom.Clear()
        afficherComs()
    End Sub

    'hors ligne, un commentaire du blog (id sous 100000) est mis dans la file delTmp.cm
    Private Sub ButtonSupprimerCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSupprimerCom.Click
        If ListBoxCom.SelectedIndex < 0 Then Return
        ' The id is read from the selected comment's file, not from the list text.
        Dim comId As Integer = fonctions.getPostIdText(fichiersCom(ListBoxCom.SelectedIndex), "com_id")
        Dim postId As Integer = postChoisi()
        If noConnexion Then
            If comId < 100000 Then
                ' The post id is queued too, so synchronisation knows which post's comment to
                ' delete.
                fonctions.updateComDelTemp(comId, postId)
            End If
        ElseIf Not xmlWord.delComBlog(comId) Then
            Return
        End If
        fonctions.deleteComFichier(comId, postId)
        afficherComs()
    End Sub

    '#########################
    ' CATÉGORIES
    '#########################

    Private Sub afficherCategs()
        ListBoxCateg.Items.Clear()
        ComboBoxCateg.Items.Clear()
        ' The list box and the combo box are filled from the same list, so a post can be filed
        ' under any category that is shown.
        For Each categ As String In fonctions.getCategFichier(False)
            ListBoxCateg.Items.Add(categ)
            ComboBoxCateg.Items.Add(categ)
        Next
    End Sub

    'hors ligne, la catégorie est notée avec l'id -1 jusqu'à la synchronisation
    Private Sub ButtonAjouterCateg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAjouterCateg.Click
        If TextBoxCateg.Text.Length = 0 Then
            MessageBox.Show("Veuillez remplir le nom de la catégorie", "Catégorie", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If noConnexion Then
            ' Entries are stored as "id->name", so offline this gives, for example, "-1->Voyages".
            fonctions.addCategFichier("-1->" & TextBoxCateg.Text, True)
        Else
            ' Either the blog's id or a Boolean on failure; an id of 12 is stored as "12->name".
            Dim categId As Object = xmlWord.addCategBlog(TextBoxCateg.Text)
            If TypeOf categId Is Boolean Then Return
            fonctions.addCategFichier(categId & "->" & TextBoxCateg.Text, True)
        End If
        TextBoxCateg.Clear()
        afficherCategs()
    End Sub

    Private Sub ButtonSupprimerCateg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSupprimerCateg.Click
        If ListBoxCateg.SelectedIndex < 0 Then Return
        Dim nom As String = ListBoxCateg.SelectedItem
        ' The id is found by the displayed name.
        Dim categId As String = fonctions.getIdCategFichier(nom)
        If noConnexion Then
            ' Offline, a blog category's id is handed on here, and it can then be read back from
            ' getIdCategTempFichier until synchronisation.
            fonctions.deleteCategTempFichier(categId)
        ElseIf Not xmlWord.delCategBlog(categId) Then
            Return
        End If
        ' The local entry is removed by name, and online only after the blog delete has succeeded.
        fonctions.deleteCategFichier(nom)
        afficherCategs()
    End Sub

End Class
