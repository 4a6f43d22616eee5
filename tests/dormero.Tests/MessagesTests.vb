'Tâches 4, 6 et 7 : les messages, ouverts, écrits, modifiés et supprimés depuis la fenêtre principale.
Public Class MessagesTests

    ''' <summary>
    ''' Titles of every post the blog currently holds, used to check what reached or left the blog.
    ''' </summary>
    Private Function TitresDuBlog() As String()
        Return PostsDuBlog().Select(Function(p) CStr(p.title)).ToArray()
    End Function

    <Fact>
    Public Sub NouveauEnLigneEstPublieEtEcritDansPub()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim titre As String = Unique("Nouveau")
                ' The category is chosen before publishing so that the categ field of the pub file
                ' can be checked below.
                f.ComboBoxCateg.Text = "Uncategorized"
                Dim id As Integer = Publier(f, titre)
                Dim post As xmlWord.Post = PostsDuBlog().Single(Function(p) CStr(p.title) = titre)
                Assert.Equal(id, CInt(post.postid))
                ' The two lines of content reach the blog joined by a single line feed.
                Assert.Equal("Contenu de " & titre & vbLf & "seconde ligne", CStr(post.description))
                ' New posts go out with comments allowed and pings refused.
                Assert.Equal(1, post.mt_allow_comments)
                Assert.Equal(0, post.mt_allow_pings)
                Dim fichier As String = "messages/1/pub/post" & id & ".msg"
                Assert.Equal(titre, Fichiers.getPostIdText(fichier, "titre"))
                Assert.Equal(Login, Fichiers.getPostIdText(fichier, "auteur"))
                Assert.Equal("Uncategorized", Fichiers.getPostIdText(fichier, "categ"))
                ' Publishing also prepares the post's comment folder, whose offline counter starts
                ' at 100000.
                Assert.Equal("100000", File.ReadAllText("messages/1/coms/" & id & "/offLine.cpt").Trim())
                ' A successful publication shows no message at all.
                Assert.Empty(Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub NouveauHorsLigneVaDansTempAvecLeCompteur()
        Executer(
            Sub()
                Dim f As accueil = BlogHorsLigne()
                Dim titre As String = Unique("Hors ligne")
                ' With no earlier offline post, the counter gives 100000 and then moves on to
                ' 100001 once that id is used.
                Assert.Equal(100000, Publier(f, titre))
                Assert.Equal(titre, Fichiers.getPostIdText("messages/1/temp/post100000.msg", "titre"))
                Assert.Equal(New String() {"Contenu de " & titre, "seconde ligne"}, Fichiers.getPostIdText("messages/1/temp/post100000.msg", "contenu").ToArray())
                Assert.Equal("100001", File.ReadAllText("messages/1/offLine.cpt").Trim())
                Assert.Equal(New Object() {titre}, f.ListBoxPost.Items.Cast(Of Object)().ToArray())
                ' Even offline, the comment folder for the new id is created down to temp/edit.
                Assert.True(Directory.Exists("messages/1/coms/100000/temp/edit"))

                ' un titre entre guillemets est relu tel quel
                Dim cite As String = """Cité"" hors ligne"
                ' The counter now gives 100001, and the list selects the quoted title with its
                ' quotes intact.
                Assert.Equal(100001, Publier(f, cite))
                Assert.Equal(cite, f.ListBoxPost.SelectedItem)
            End Sub)
    End Sub

    <Fact>
    Public Sub TitreVideEstRefuseALaCreationEtALaModification()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                ' Nothing has been typed yet, so the empty title is refused and no temp file is
                ' written.
                f.ButtonPublier.PerformClick()
                Assert.Equal(New String() {"Veulliez remplir le tire"}, Messages)
                Assert.Empty(Directory.GetFiles("messages/1/temp"))

                Dim titre As String = Unique("Refus")
                Dim id As Integer = Publier(f, titre)
                f.ButtonOuvrirPost.PerformClick()
                Dim ev As editVisuPost = dormero.My.MyProject.Forms.editVisuPost
                ev.ButtonEdit.PerformClick()
                ev.TextBoxTitre.Text = ""
                ev.ButtonPub.PerformClick()
                ' There is one message for each refusal, and both the pub file and the blog keep
                ' the old title.
                Assert.Equal(2, Messages.Count)
                Assert.Equal(titre, Fichiers.getPostIdText("messages/1/pub/post" & id & ".msg", "titre"))
                Assert.Contains(titre, TitresDuBlog())
            End Sub)
    End Sub

    ''' <summary>
    ''' Runs the edit form on the selected post. The preview title must first match the list; then
    ''' Edit unlocks the fields, Visu refreshes the preview, and Ok and Pub save. A single success
    ''' message, a closed form and the new title in the list are all required.
    ''' </summary>
    Private Sub Modifier(ByVal f As accueil, ByVal titre As String)
        f.ButtonOuvrirPost.PerformClick()
        Dim ev As editVisuPost = dormero.My.MyProject.Forms.editVisuPost
        Assert.Equal(f.ListBoxPost.SelectedItem, ev.TextBoxVisuTitre.Text)
        ev.ButtonEdit.PerformClick()
        ev.TextBoxTitre.Text = titre
        ev.ButtonVisu.PerformClick()
        Assert.Equal(titre, ev.TextBoxVisuTitre.Text)
        ev.ButtonOk.PerformClick()
        ev.ButtonPub.PerformClick()
        Assert.Equal(New String() {"Modification effectuée avec succés"}, Messages)
        Assert.True(ev.IsDisposed)
        Assert.Contains(titre, f.ListBoxPost.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub ModificationEnLigneChangeLeBlogEtPub()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim id As Integer = Publier(f, Unique("Avant"))
                Dim titre As String = Unique("Après")
                Modifier(f, titre)
                Assert.Contains(titre, TitresDuBlog())
                Assert.Equal(titre, Fichiers.getPostIdText("messages/1/pub/post" & id & ".msg", "titre"))

                ' un message que le blog n'a plus : la modification est dite en erreur
                Blog.delPostBlog(id)
                Blog.delPostBlog(id)
                ' Earlier messages are cleared so that only those from this edit are counted.
                Messages.Clear()
                Choisir(f.ListBoxPost, titre)
                f.ButtonOuvrirPost.PerformClick()
                Dim ev As editVisuPost = dormero.My.MyProject.Forms.editVisuPost
                ev.ButtonEdit.PerformClick()
                ev.ButtonPub.PerformClick()
                ' The failed call reports a communication error first, and then the edit itself is
                ' reported as failed.
                Assert.Equal(New String() {"Erreur de communication", "Erreur lors de la modification"}, Messages)
            End Sub)
    End Sub

    <Fact>
    Public Sub ModificationHorsLigneVaDansTempEdit()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim avant As String = Unique("Avant")
                Dim id As Integer = Publier(f, avant)
                ' Switching to the offline address returns the form to work with, so the post is
                ' chosen again.
                f = Basculer(f, Adresse, AdresseHorsLigne)
                Choisir(f.ListBoxPost, avant)
                Dim titre As String = Unique("Après")
                Modifier(f, titre)
                Assert.Equal(titre, Fichiers.getPostIdText("messages/1/temp/edit/post" & id & ".msg", "titre"))
                ' An offline edit keeps its copy only in temp/edit and drops the pub file.
                Assert.False(File.Exists("messages/1/pub/post" & id & ".msg"))
                ' Going back online must carry the queued edit to the blog.
                f = Basculer(f, AdresseHorsLigne, Adresse)
                Assert.Contains(titre, TitresDuBlog())
            End Sub)
    End Sub

    <Fact>
    Public Sub SuppressionEnLigneRetireDuBlogEtDesFichiers()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim titre As String = Unique("A supprimer")
                Dim id As Integer = Publier(f, titre)
                f.ButtonSupprimerPost.PerformClick()
                Assert.DoesNotContain(titre, TitresDuBlog())
                Assert.False(File.Exists("messages/1/pub/post" & id & ".msg"))
                ' Deleting a post also removes its comment folder.
                Assert.False(Directory.Exists("messages/1/coms/" & id))
                Assert.DoesNotContain(titre, f.ListBoxPost.Items.Cast(Of String)())

                ' un message que le blog n'a plus : le blog refuse, la copie locale reste
                Dim parti As String = Unique("Parti")
                id = Publier(f, parti)
                Blog.delPostBlog(id)
                Blog.delPostBlog(id)
                f.ButtonSupprimerPost.PerformClick()
                ' The refusal raises exactly one message and keeps the local pub file.
                Assert.Equal(New String() {"Erreur de communication"}, Messages)
                Assert.True(File.Exists("messages/1/pub/post" & id & ".msg"))
            End Sub)
    End Sub

    <Fact>
    Public Sub SuppressionHorsLigneNeMetEnFileQueLesMessagesDuBlog()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim titre As String = Unique("Du blog")
                Dim id As Integer = Publier(f, titre)
                f = Basculer(f, Adresse, AdresseHorsLigne)
                Choisir(f.ListBoxPost, titre)
                ' Deletes the post that came from the blog: it leaves pub, and its id is queued.
                f.ButtonSupprimerPost.PerformClick()
                ' This post exists only offline, in temp, and deleting it must not add to the
                ' queue.
                Publier(f, Unique("Local"))
                f.ButtonSupprimerPost.PerformClick()
                Assert.Equal(New String() {CStr(id)}, Fichiers.getMsgDelTemp().ToArray())
                Assert.False(File.Exists("messages/1/pub/post" & id & ".msg"))
                ' The queue holds the blog post's id alone, and the local post leaves no file in
                ' temp.
                Assert.Empty(Directory.GetFiles("messages/1/temp"))
            End Sub)
    End Sub
End Class
