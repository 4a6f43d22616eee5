'Tâche 11 : les files faites hors ligne partent vers le blog quand il est choisi en ligne, puis les
'copies locales sont refaites depuis le blog.
Public Class SynchronisationTests

    <Fact>
    Public Sub ChaqueFileAtteintLeBlogEtLesCopiesSuiventLeBlog()
        Executer(
            Sub()
                ' en ligne : ce que le blog a déjà
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                ' Everything created in this online phase exists on the blog, which gives the
                ' offline phase something to edit or delete.
                Dim aModifier As String = Unique("A modifier"), aSupprimer As String = Unique("A supprimer")
                Dim idSupprime As Integer = Publier(f, aSupprimer)
                Dim idModifie As Integer = Publier(f, aModifier)
                Dim comModifie As String = Unique("Com à modifier"), comSupprime As String = Unique("Com à supprimer")
                ' Both comments belong to the post published last, the one edited later on.
                Commenter(f, comModifie)
                Commenter(f, comSupprime)
                Dim categSupprimee As String = Unique("Catégorie à supprimer")
                AjouterCategorie(f, categSupprimee)

                ' hors ligne : une file de chaque sorte
                f = Basculer(f, Adresse, AdresseHorsLigne)
                Dim categNouvelle As String = Unique("Catégorie nouvelle"), categJamais As String = Unique("Catégorie jamais envoyée")
                AjouterCategorie(f, categNouvelle)
                ' Removes a category the blog already has, so the removal has to be queued for the
                ' blog.
                SupprimerCategorie(f, categSupprimee)
                ' A category added and then removed while offline never needs to reach the blog.
                AjouterCategorie(f, categJamais)
                SupprimerCategorie(f, categJamais)
                ' This is checked before reconnecting, while the temp category file still exists.
                Assert.Contains("-1", CType(Fichiers.getIdCategTempFichier(), List(Of String)))

                Dim nouveau As String = Unique("Nouveau"), comNouveau As String = Unique("Com nouveau")
                ' The new post and its comment get local offline ids, which must give way to blog
                ' ids after synchronisation.
                Publier(f, nouveau)
                Commenter(f, comNouveau)

                Choisir(f.ListBoxPost, aModifier)
                f.ButtonOuvrirPost.PerformClick()
                Dim evPost As editVisuPost = dormero.My.MyProject.Forms.editVisuPost
                evPost.ButtonEdit.PerformClick()
                Dim modifie As String = Unique("Modifié")
                evPost.TextBoxTitre.Text = modifie
                ' Pub is pressed straight after the edit, without Visu or Ok.
                evPost.ButtonPub.PerformClick()

                ' The list now shows the edited title, so the post is found by that title.
                Choisir(f.ListBoxPost, modifie)
                Choisir(f.ListBoxCom, comModifie)
                f.ButtonOuvrirCom.PerformClick()
                Dim evCom As editVisuCom = dormero.My.MyProject.Forms.editVisuCom
                evCom.ButtonEdit.PerformClick()
                Dim comModifieApres As String = Unique("Com modifié")
                evCom.RichTextBoxContenu.Text = comModifieApres
                evCom.ButtonPub.PerformClick()
                ' The post is chosen again before the other comment is picked.
                Choisir(f.ListBoxPost, modifie)
                Choisir(f.ListBoxCom, comSupprime)
                f.ButtonSupprimerCom.PerformClick()

                Choisir(f.ListBoxPost, aSupprimer)
                f.ButtonSupprimerPost.PerformClick()
                ' Earlier messages are cleared so that any message raised during synchronisation
                ' shows up below.
                Messages.Clear()

                ' de nouveau en ligne : le choix du blog synchronise
                f = Basculer(f, AdresseHorsLigne, Adresse)
                Assert.Empty(Messages)

                Dim categs As String() = CategoriesDuBlog()
                Assert.Contains(categNouvelle, categs)
                Assert.DoesNotContain(categSupprimee, categs)
                ' The new category's local id must now be positive, and the temp category file
                ' must be gone.
                Assert.True(CInt(Fichiers.getIdCategFichier(categNouvelle)) > 0)
                Assert.False(File.Exists("messages/1/categTemp.ini"))

                Dim posts As xmlWord.Post() = PostsDuBlog()
                Dim titres As String() = posts.Select(Function(p) CStr(p.title)).ToArray()
                Assert.Contains(modifie, titres)
                Assert.DoesNotContain(aModifier, titres)
                Assert.DoesNotContain(aSupprimer, titres)
                ' The post written offline is found on the blog by its title, to get the id the
                ' blog gave it.
                Dim idNouveau As Integer = posts.Single(Function(p) CStr(p.title) = nouveau).postid
                Assert.Equal(New String() {comNouveau}, ComsDuBlog(idNouveau).Select(Function(c) CStr(c.content).Trim()).ToArray())
                ' The edited comment has replaced the old text and the deleted one is gone,
                ' leaving exactly one comment on the edited post.
                Assert.Equal(New String() {comModifieApres}, ComsDuBlog(idModifie).Select(Function(c) CStr(c.content).Trim()).ToArray())

                ' The pub folder must hold exactly one post<id>.msg for each blog post; for blog
                ' ids 7 and 9 that is post7.msg and post9.msg, sorted on both sides.
                Assert.Equal(posts.Select(Function(p) "post" & CStr(p.postid) & ".msg").OrderBy(Function(n) n).ToArray(), Directory.GetFiles("messages/1/pub").Select(Function(n) Path.GetFileName(n)).OrderBy(Function(n) n).ToArray())
                ' The new post's comment folder, under its blog id, holds only the file for the
                ' comment id the blog assigned.
                Assert.Equal(New String() {"com" & ComsDuBlog(idNouveau)(0).comment_id & ".cm"}, Directory.GetFiles("messages/1/coms/" & idNouveau & "/pub").Select(Function(n) Path.GetFileName(n)))
                ' No folder remains under the offline id 100000.
                Assert.False(Directory.Exists("messages/1/coms/100000"))
                ' Every queue, temp file and deletion list is now empty, and the deleted post's
                ' comment folder is gone.
                Assert.Empty(Directory.GetFiles("messages/1/temp", "*", SearchOption.AllDirectories))
                Assert.Empty(Directory.GetFiles("messages/1/coms/" & idModifie & "/temp", "*", SearchOption.AllDirectories))
                Assert.Empty(Fichiers.getMsgDelTemp())
                Assert.Empty(Fichiers.getComDelTemp(idModifie))
                Assert.False(Directory.Exists("messages/1/coms/" & idSupprime))
            End Sub)
    End Sub

    'Chargement est à l'écran pendant que la synchronisation attend le blog : un relais vers le
    'blog local prend l'écran au premier appel qui suit l'affichage de Chargement
    <Fact>
    Public Sub LeChargementEstALEcranPendantLaSynchronisation()
        ' These three values are shared between the UI thread, which fills zone and attendu, and
        ' the relay thread, which fills vu.
        Dim zone As Rectangle, attendu As Bitmap = Nothing, vu As Bitmap = Nothing
        Dim relais As New HttpListener()
        ' The blog is added with this local address, so every call passes through the relay before
        ' reaching Adresse.
        relais.Prefixes.Add("http://localhost:8081/")
        relais.Start()
        Dim fil As New Threading.Thread(
            Sub()
                Try
                    While True
                        Dim appel As HttpListenerContext = relais.GetContext()
                        ' A screenshot is taken only once, on the first call that arrives after
                        ' Chargement has been shown.
                        If attendu IsNot Nothing AndAlso vu Is Nothing Then
                            vu = New Bitmap(zone.Width, zone.Height)
                            Graphics.FromImage(vu).CopyFromScreen(zone.Location, Point.Empty, zone.Size)
                        End If
                        ' Forwards the request body, read up to its declared length, to the real
                        ' blog and sends that answer back unchanged.
                        Dim reponse As Byte() = New WebClient().UploadData(Adresse, New BinaryReader(appel.Request.InputStream).ReadBytes(CInt(appel.Request.ContentLength64)))
                        appel.Response.OutputStream.Write(reponse, 0, reponse.Length)
                        appel.Response.Close()
                    End While
                Catch ex As HttpListenerException
                End Try
            End Sub)
        fil.Start()
        Try
            Executer(
                Sub()
                    ' When Chargement appears, its label is recorded both as an area of the screen
                    ' and as the image it should look like.
                    AddHandler dormero.My.MyProject.Forms.Chargement.Shown,
                        Sub(sender, e)
                            Dim etiquette As Label = CType(sender, Chargement).LabelCharg
                            zone = etiquette.RectangleToScreen(etiquette.ClientRectangle)
                            Dim image As New Bitmap(zone.Width, zone.Height)
                            etiquette.DrawToBitmap(image, New Rectangle(Point.Empty, zone.Size))
                            attendu = image
                        End Sub
                    AjouterBlog(Ouvrir(), "Lent", Pass, "http://localhost:8081/xmlrpc.php")
                End Sub)
        Finally
            ' Stopping the listener makes the blocked GetContext throw HttpListenerException,
            ' which ends the relay thread's loop.
            relais.Stop()
        End Try
        'la plupart des points du texte attendu sont foncés à l'écran aussi
        Dim texte As Point() = Enumerable.Range(0, zone.Width * zone.Height).Select(Function(i) New Point(i Mod zone.Width, i \ zone.Width)).Where(Function(p) attendu.GetPixel(p.X, p.Y).GetBrightness() < 0.5).ToArray()
        Dim vus As Integer = texte.Count(Function(p) vu.GetPixel(p.X, p.Y).GetBrightness() < 0.5)
        ' Strictly more than half is needed: with 400 dark points, 201 must also be dark on
        ' screen.
        Assert.True(vus > texte.Length / 2, vus & " points du texte sur " & texte.Length)
    End Sub
End Class
