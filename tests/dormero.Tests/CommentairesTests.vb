'Tâches 5, 8 et 9 : les commentaires du message choisi, ouverts, écrits, modifiés et supprimés.
Public Class CommentairesTests

    ''' <summary>
    ''' Returns the trimmed text of every comment the blog holds for the post, so tests can compare
    ''' it with the exact strings they typed.
    ''' </summary>
    Private Function TextesDuBlog(ByVal postId As Integer) As String()
        Return ComsDuBlog(postId).Select(Function(c) CStr(c.content).Trim()).ToArray()
    End Function

    <Fact>
    Public Sub NouveauEnLigneEstEnvoyeEtEcritDansPub()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim postId As Integer = Publier(f, Unique("Commenté"))
                Dim texte As String = Unique("Commentaire")
                Dim comId As Integer = Commenter(f, texte)
                ' Single also fails the test if the blog holds more or fewer than one comment for
                ' the new post.
                Dim com As xmlWord.Comment = ComsDuBlog(postId).Single()
                Assert.Equal(comId, CInt(com.comment_id))
                Assert.Equal(texte, CStr(com.content))
                ' Online comments are kept under the post's pub folder; for post 12 and comment 5
                ' the path would be messages/1/coms/12/pub/com5.cm.
                Dim fichier As String = "messages/1/coms/" & postId & "/pub/com" & comId & ".cm"
                Assert.Equal(Login, Fichiers.getPostIdText(fichier, "auteur"))
                ' The comment list shows each entry as the login, a spaced colon, then the text.
                Assert.Equal(New Object() {Login & " : " & texte}, f.ListBoxCom.Items.Cast(Of Object)().ToArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub NouveauHorsLigneVaDansTempAvecLeCompteur()
        Executer(
            Sub()
                Dim f As accueil = BlogHorsLigne()
                Publier(f, Unique("Hors ligne"))
                Dim texte As String = Unique("Commentaire")
                ' The offline post here is the first one, so it gets id 100000, which is also its
                ' folder under coms; its first comment likewise gets 100000, and the post's
                ' counter file then reads 100001.
                Assert.Equal(100000, Commenter(f, texte))
                ' getPostIdText returns the field as lines; index 0 is the single line that was
                ' typed.
                Assert.Equal(texte, Fichiers.getPostIdText("messages/1/coms/100000/temp/com100000.cm", "contenu")(0))
                Assert.Equal("100001", File.ReadAllText("messages/1/coms/100000/offLine.cpt").Trim())
            End Sub)
    End Sub

    <Fact>
    Public Sub TexteVideEstRefuseALaCreationEtALaModification()
        Executer(
            Sub()
                Dim f As accueil = BlogHorsLigne()
                Publier(f, Unique("Hors ligne"))
                f.ButtonCommenter.PerformClick()
                ' With the text box empty, the click only raises the refusal message and adds
                ' nothing to the list.
                Assert.Equal(New String() {"Veulliez écrire quelque chose"}, Messages)
                Assert.Empty(f.ListBoxCom.Items)

                Dim texte As String = Unique("Commentaire")
                Commenter(f, texte)
                f.ButtonOuvrirCom.PerformClick()
                Dim ev As editVisuCom = dormero.My.MyProject.Forms.editVisuCom
                ev.ButtonEdit.PerformClick()
                ev.RichTextBoxContenu.Text = ""
                ev.ButtonPub.PerformClick()
                ' Two messages means the emptied edit was refused like the empty creation, and the
                ' stored content keeps its first text.
                Assert.Equal(2, Messages.Count)
                Assert.Equal(texte, Fichiers.getPostIdText("messages/1/coms/100000/temp/com100000.cm", "contenu")(0))
            End Sub)
    End Sub

    ''' <summary>
    ''' Drives the full edit path on the selected comment: Edit unlocks the text, Visu copies it
    ''' into the preview box, then Ok and Pub save it. Exactly one success message must appear, and
    ''' the editor must have closed itself.
    ''' </summary>
    Private Sub Modifier(ByVal f As accueil, ByVal texte As String)
        f.ButtonOuvrirCom.PerformClick()
        Dim ev As editVisuCom = dormero.My.MyProject.Forms.editVisuCom
        ev.ButtonEdit.PerformClick()
        ev.RichTextBoxContenu.Text = texte
        ev.ButtonVisu.PerformClick()
        Assert.Equal(texte, ev.RichTextBoxVisuContenu.Text)
        ev.ButtonOk.PerformClick()
        ev.ButtonPub.PerformClick()
        Assert.Equal(New String() {"Modification effectuée avec succés"}, Messages)
        Assert.True(ev.IsDisposed)
    End Sub

    <Fact>
    Public Sub ModificationEnLigneChangeLeBlogEtPub()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim postId As Integer = Publier(f, Unique("Commenté"))
                Dim comId As Integer = Commenter(f, Unique("Avant"))
                Dim texte As String = Unique("Après")
                Modifier(f, texte)
                Assert.Equal(New String() {texte}, TextesDuBlog(postId))
                Assert.Equal(texte, Fichiers.getPostIdText("messages/1/coms/" & postId & "/pub/com" & comId & ".cm", "contenu")(0))
            End Sub)
    End Sub

    <Fact>
    Public Sub ModificationHorsLigneVaDansTempEdit()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim titre As String = Unique("Commenté")
                Dim postId As Integer = Publier(f, titre)
                Dim avant As String = Unique("Avant")
                Dim comId As Integer = Commenter(f, avant)
                ' Switching the blog to the offline address returns the form to use from then on,
                ' so the post and its comment are chosen again before editing.
                f = Basculer(f, Adresse, AdresseHorsLigne)
                Choisir(f.ListBoxPost, titre)
                Choisir(f.ListBoxCom, avant)
                Dim texte As String = Unique("Après")
                Modifier(f, texte)
                Dim coms As String = "messages/1/coms/" & postId
                Assert.Equal(texte, Fichiers.getPostIdText(coms & "/temp/edit/com" & comId & ".cm", "contenu")(0))
                ' Editing offline moves the comment out of pub, leaving only the temp/edit copy.
                Assert.False(File.Exists(coms & "/pub/com" & comId & ".cm"))
            End Sub)
    End Sub

    <Fact>
    Public Sub SuppressionEnLigneRetireDuBlogEtDesFichiers()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim postId As Integer = Publier(f, Unique("Commenté"))
                Dim comId As Integer = Commenter(f, Unique("A supprimer"))
                ' Acts on the selected comment, the one just written, and must remove it from the
                ' blog, from disk and from the list.
                f.ButtonSupprimerCom.PerformClick()
                Assert.Empty(ComsDuBlog(postId))
                Assert.False(File.Exists("messages/1/coms/" & postId & "/pub/com" & comId & ".cm"))
                Assert.Empty(f.ListBoxCom.Items)
            End Sub)
    End Sub

    <Fact>
    Public Sub SuppressionHorsLigneNeMetEnFileQueLesCommentairesDuBlog()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim titre As String = Unique("Commenté")
                Dim postId As Integer = Publier(f, titre)
                Dim texte As String = Unique("Du blog")
                Dim comId As Integer = Commenter(f, texte)
                f = Basculer(f, Adresse, AdresseHorsLigne)
                Choisir(f.ListBoxPost, titre)
                Choisir(f.ListBoxCom, texte)
                f.ButtonSupprimerCom.PerformClick()
                ' This second comment exists only locally, and deleting it must leave no entry in
                ' the deletion queue.
                Commenter(f, Unique("Local"))
                f.ButtonSupprimerCom.PerformClick()
                ' The queue lists ids as strings; only comId, the one the blog knows, may appear
                ' in it.
                Assert.Equal(New String() {CStr(comId)}, Fichiers.getComDelTemp(postId).ToArray())
                Assert.Empty(f.ListBoxCom.Items)
            End Sub)
    End Sub
End Class
