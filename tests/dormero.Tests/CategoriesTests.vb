'Tâche 10 : les catégories du blog, ajoutées et supprimées.
Public Class CategoriesTests

    <Fact>
    Public Sub EnLigneAjoutEtSuppressionVontAuBlog()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim nom As String = Unique("Catégorie")
                AjouterCategorie(f, nom)
                Assert.Contains(nom, CategoriesDuBlog())
                Dim id As String = Fichiers.getIdCategFichier(nom)
                ' The id stored locally is the one the blog returned, so it must be positive.
                Assert.True(CInt(id) > 0)
                Assert.Contains(nom, f.ComboBoxCateg.Items.Cast(Of String)())
                SupprimerCategorie(f, nom)
                Assert.DoesNotContain(nom, CategoriesDuBlog())
                Assert.DoesNotContain(nom, CType(Fichiers.getCategFichier(False), List(Of String)))
                Assert.DoesNotContain(nom, f.ListBoxCateg.Items.Cast(Of String)())
            End Sub)
    End Sub

    <Fact>
    Public Sub HorsLigneAjoutEtSuppressionVontEnFile()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim duBlog As String = Unique("Du blog")
                AjouterCategorie(f, duBlog)
                Dim id As String = Fichiers.getIdCategFichier(duBlog)
                ' Rewriting the address in profil.ini and reopening puts the same blog offline.
                f = Basculer(f, Adresse, AdresseHorsLigne)
                AjouterCategorie(f, "")
                ' Exactly one message is expected, so an empty name must stop before any write.
                Assert.Equal(New String() {"Veuillez remplir le nom de la catégorie"}, Messages)
                Dim nom As String = Unique("Locale")
                AjouterCategorie(f, nom)
                ' An offline category has id -1 and is the only pending addition.
                Assert.Equal("-1", Fichiers.getIdCategFichier(nom))
                Assert.Equal(New String() {nom}, Fichiers.getCategTempFichier().ToArray())
                ' un nom entre guillemets est relu tel quel
                AjouterCategorie(f, """Citée"" locale")
                Assert.Contains("""Citée"" locale", f.ListBoxCateg.Items.Cast(Of String)())
                SupprimerCategorie(f, duBlog)
                ' Deleting the blog's category offline must queue its real id.
                Assert.Equal(New String() {id}, Fichiers.getIdCategTempFichier().ToArray())
                Assert.DoesNotContain(duBlog, f.ListBoxCateg.Items.Cast(Of String)())
            End Sub)
    End Sub
End Class
