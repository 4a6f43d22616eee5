'Tâches 2 et 3 : ajouter, choisir et supprimer un blog ; mode et titre.
Public Class BlogsTests

    <Fact>
    Public Sub AjoutEnLigneEnregistreLeProfilEtAfficheLeTitre()
        Executer(
            Sub()
                ' The expected title "Blog local" is whatever the blog at the local test address
                ' returns. The profile block must match field for field in this exact order, and
                ' the counter file must hold 1.
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Assert.Contains(String.Join(vbLf, "[startProfil]", "nom->Local", "id->1", "adress->" & Adresse, "login->" & Login, "mdp->" & Pass, "[endProfil]"), File.ReadAllText("conf/profil.ini"))
                Assert.Equal("1", File.ReadAllText("conf/cptBlog.ini").Trim())
                Assert.True(Directory.Exists("messages/1/temp/edit") AndAlso Directory.Exists("messages/1/pub") AndAlso Directory.Exists("messages/1/coms"))
                Assert.Equal(New Object() {"Local"}, f.ListBoxBlog.Items.Cast(Of Object)().ToArray())
                Assert.False(f.noConnexion)
                Assert.Equal("En ligne", f.LabelMode.Text)
                Assert.Equal("Blog local", f.LabelTitre.Text)
                Assert.Equal("Blog local", File.ReadAllText("messages/1/blogName.ini").Trim())
                Assert.Empty(Messages)

                ' un nom entre guillemets est relu tel quel au démarrage suivant
                f = Basculer(f, "nom->Local", "nom->""Local"" cité")
                ' The quoted name comes back in the list box unchanged after reopening.
                Assert.Equal(New Object() {"""Local"" cité"}, f.ListBoxBlog.Items.Cast(Of Object)().ToArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub MauvaisMotDePasseNeRienEnregistre()
        Executer(
            Sub()
                ' A wrong password must give exactly one message and leave the disk untouched: an
                ' empty profil.ini, no counter file and no messages folder.
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", "faux")
                Assert.Equal(New String() {"Connexion au blog impossible, vérifiez l'adresse, le login et le mot de passe"}, Messages)
                Assert.Equal("", File.ReadAllText("conf/profil.ini"))
                Assert.False(File.Exists("conf/cptBlog.ini"))
                Assert.False(Directory.Exists("messages"))
                Assert.Empty(f.ListBoxBlog.Items)
            End Sub)
    End Sub

    <Fact>
    Public Sub HoteInconnuOuvreLeBlogHorsLigneAvecLeNomEnregistre()
        Executer(
            Sub()
                ' Writing the profile directly skips the connection check, and a host under the
                ' reserved .invalid domain never resolves.
                Fichiers.addProfilFichier("Hors ligne", 1, AdresseHorsLigne, Login, Pass)
                ' This write only works if addProfilFichier has already created messages/1;
                ' otherwise it throws DirectoryNotFoundException.
                File.WriteAllText("messages/1/blogName.ini", "Mon blog")
                Dim f As accueil = Ouvrir()
                f.ListBoxBlog.SelectedIndex = 0
                Assert.True(f.noConnexion)
                Assert.Equal("Hors ligne", f.LabelMode.Text)
                Assert.Equal("Mon blog", f.LabelTitre.Text)
                Assert.False(f.ButtonSynchro.Enabled)
                Assert.Equal(New Object() {AdresseHorsLigne, Login, Pass}, New Object() {f.adress, f.login, f.pass})

                ' un hôte qui se résout mais ne répond pas au ping s'ouvre hors ligne lui aussi
                Dim echo As String = "/proc/sys/net/ipv4/icmp_echo_ignore_all"
                Dim avant As String = File.ReadAllText(echo)
                ' Writing 1 here makes the Linux kernel ignore every ICMP echo request, so even
                ' localhost stops answering ping. This needs root rights.
                File.WriteAllText(echo, "1")
                Try
                    Assert.True(Basculer(f, AdresseHorsLigne, Adresse).noConnexion)
                Finally
                    ' The old value is restored even when the assertion fails; otherwise every
                    ' later test would see its hosts as offline.
                    File.WriteAllText(echo, avant)
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub SuppressionRetireLeBlogChoisiSeulement()
        Executer(
            Sub()
                ' The counter gives the two blogs ids 1 and 2, and deleting index 0 must remove
                ' only folder 1.
                Dim f As accueil = AjouterBlog(AjouterBlog(Ouvrir(), "Premier", Pass), "Second", Pass)
                f.ListBoxBlog.SelectedIndex = 0
                f.ButtonSupprimerBlog.PerformClick()
                Assert.Equal(New Object() {"Second"}, f.ListBoxBlog.Items.Cast(Of Object)().ToArray())
                Assert.False(Directory.Exists("messages/1"))
                Assert.True(Directory.Exists("messages/2"))
                Assert.DoesNotContain("id->1", File.ReadAllText("conf/profil.ini"))
                Assert.False(f.PanelBlog.Enabled)
            End Sub)
    End Sub
End Class
