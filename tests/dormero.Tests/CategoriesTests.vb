'Tâche 10 : les catégories du blog, ajoutées et supprimées.
Public Class CategoriesTests

    Private Function NomsDuBlog() As String()
        Return CType(Blog.getCategBlog(True), xmlWord.category()).Select(Function(c) CStr(c.categoryName)).ToArray()
    End Function

    Private Sub Ajouter(ByVal f As accueil, ByVal nom As String)
        f.TextBoxCateg.Text = nom
        f.ButtonAjouterCateg.PerformClick()
    End Sub

    <Fact>
    Public Sub EnLigneAjoutEtSuppressionVontAuBlog()
        Executer(
            Sub()
                Dim f As accueil = AjouterBlog(Ouvrir(), "Local", Pass)
                Dim nom As String = Unique("Catégorie")
                Ajouter(f, nom)
                Assert.Contains(nom, NomsDuBlog())
                Dim id As String = Fichiers.getIdCategFichier(nom)
                Assert.True(CInt(id) > 0)
                Assert.Contains(nom, f.ComboBoxCateg.Items.Cast(Of String)())
                Choisir(f.ListBoxCateg, nom)
                f.ButtonSupprimerCateg.PerformClick()
                Assert.DoesNotContain(nom, NomsDuBlog())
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
                Ajouter(f, duBlog)
                Dim id As String = Fichiers.getIdCategFichier(duBlog)
                f = Basculer(f, Adresse, AdresseHorsLigne)
                Ajouter(f, "")
                Assert.Equal(New String() {"Veuillez remplir le nom de la catégorie"}, Messages)
                Dim nom As String = Unique("Locale")
                Ajouter(f, nom)
                Assert.Equal("-1", Fichiers.getIdCategFichier(nom))
                Assert.Equal(New String() {nom}, Fichiers.getCategTempFichier().ToArray())
                Choisir(f.ListBoxCateg, duBlog)
                f.ButtonSupprimerCateg.PerformClick()
                Assert.Equal(New String() {id}, Fichiers.getIdCategTempFichier().ToArray())
                Assert.DoesNotContain(duBlog, f.ListBoxCateg.Items.Cast(Of String)())
            End Sub)
    End Sub
End Class
