' Banc d'essai : chaque test tourne sur un fil STA neuf (donc avec ses propres instances par
' défaut des fenêtres, comme le programme les joint) dans un dossier de travail neuf qui a un
' conf/profil.ini vide. Les boîtes de message sont fermées au fil de l'eau et leur texte gardé.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Banc
    Public Const Adresse As String = "http://localhost:8080/xmlrpc.php"
    Public Const AdresseHorsLigne As String = "http://blog.invalid/xmlrpc.php"
    Public Const Login As String = "dormero"
    Public Const Pass As String = "dormero"

    Public Messages As New List(Of String)

    Public Sub Executer(ByVal corps As Action)
        Dim dossier As String = Path.Combine(Path.GetTempPath(), "dormero-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dossier & "/conf")
        File.WriteAllText(dossier & "/conf/profil.ini", "")
        Environment.CurrentDirectory = dossier
        Messages.Clear()

        Dim erreur As Exception = Nothing
        Dim travail As Threading.ThreadStart =
            Sub()
                Dim minuterie As New Timer With {.Interval = 200}
                AddHandler minuterie.Tick, AddressOf fermerMessages
                minuterie.Start()
                Try
                    corps()
                Catch ex As Exception
                    erreur = ex
                End Try
                minuterie.Stop()
                For Each fenetre As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    fenetre.Close()
                Next
            End Sub
        Dim fil As New Threading.Thread(travail)
        fil.SetApartmentState(Threading.ApartmentState.STA)
        fil.Start()
        If Not fil.Join(TimeSpan.FromMinutes(3)) Then
            fil.Abort()
            Throw New TimeoutException("le test n'a pas fini en 3 minutes")
        End If
        If erreur IsNot Nothing Then
            Throw New Exception(erreur.Message & " (messages : " & String.Join(" | ", Messages) & ")", erreur)
        End If
    End Sub

    Private Sub fermerMessages(ByVal sender As Object, ByVal e As EventArgs)
        For Each fenetre As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If fenetre.GetType().Name = "MessageBoxForm" Then
                Dim champ = fenetre.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(CStr(champ.GetValue(fenetre)))
                fenetre.Close()
            End If
        Next
    End Sub

    Public ReadOnly Property Fichiers As fonctions
        Get
            Return dormero.My.MyProject.Forms.fonctions
        End Get
    End Property

    Public ReadOnly Property Blog As xmlWord
        Get
            Return dormero.My.MyProject.Forms.xmlWord
        End Get
    End Property

    Public Function Unique(ByVal debut As String) As String
        Return debut & " " & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    'la fenêtre principale, ouverte comme au démarrage
    Public Function Ouvrir() As accueil
        dormero.My.MyProject.Forms.accueil.Show()
        Return dormero.My.MyProject.Forms.accueil
    End Function

    'ajoute un blog par la fenêtre principale, qui le choisit
    Public Function AjouterBlog(ByVal f As accueil, ByVal nom As String, ByVal motDePasse As String, Optional ByVal adresseBlog As String = Adresse) As accueil
        f.TextBoxNom.Text = nom
        f.TextBoxAdresse.Text = adresseBlog
        f.TextBoxLogin.Text = Login
        f.TextBoxPass.Text = motDePasse
        f.ButtonAjouterBlog.PerformClick()
        Return f
    End Function

    'un blog dont l'hôte ne se résout pas, choisi : il s'ouvre hors ligne
    Public Function BlogHorsLigne() As accueil
        Fichiers.addProfilFichier("Hors ligne", 1, AdresseHorsLigne, Login, Pass)
        Dim f As accueil = Ouvrir()
        f.ListBoxBlog.SelectedIndex = 0
        Return f
    End Function

    'le réseau tombe ou revient : le programme est rouvert et le blog choisi à nouveau
    Public Function Basculer(ByVal f As accueil, ByVal depuis As String, ByVal vers As String) As accueil
        f.Close()
        File.WriteAllText("conf/profil.ini", File.ReadAllText("conf/profil.ini").Replace(depuis, vers))
        f = Ouvrir()
        f.ListBoxBlog.SelectedIndex = 0
        Return f
    End Function

    Public Sub Choisir(ByVal liste As ListBox, ByVal texte As String)
        liste.SelectedIndex = liste.Items.Cast(Of Object)().ToList().FindIndex(Function(x) x.ToString().Contains(texte))
    End Sub

    'publie un message par la fenêtre principale puis le choisit ; rend son id
    Public Function Publier(ByVal f As accueil, ByVal titre As String) As Integer
        f.TextBoxTitre.Text = titre
        f.RichTextBoxContenu.Text = "Contenu de " & titre & vbLf & "seconde ligne"
        f.ButtonPublier.PerformClick()
        Choisir(f.ListBoxPost, titre)
        Return IdChoisi(Fichiers.getPostByBlogId(1), f.ListBoxPost, "post_id")
    End Function

    'commente le message choisi puis choisit le commentaire ; rend son id
    Public Function Commenter(ByVal f As accueil, ByVal texte As String) As Integer
        f.TextBoxCom.Text = texte
        f.ButtonCommenter.PerformClick()
        Choisir(f.ListBoxCom, texte)
        Return IdChoisi(Fichiers.getComByPostId(IdChoisi(Fichiers.getPostByBlogId(1), f.ListBoxPost, "post_id")), f.ListBoxCom, "com_id")
    End Function

    Public Sub AjouterCategorie(ByVal f As accueil, ByVal nom As String)
        f.TextBoxCateg.Text = nom
        f.ButtonAjouterCateg.PerformClick()
    End Sub

    Public Sub SupprimerCategorie(ByVal f As accueil, ByVal nom As String)
        Choisir(f.ListBoxCateg, nom)
        f.ButtonSupprimerCateg.PerformClick()
    End Sub

    'l'id lu dans le fichier de l'élément choisi d'une liste de la fenêtre principale
    Public Function IdChoisi(ByVal fichiersListe As List(Of String), ByVal liste As ListBox, ByVal cle As String) As Integer
        Return Fichiers.getPostIdText(fichiersListe(liste.SelectedIndex), cle)
    End Function

    Public Function PostsDuBlog() As xmlWord.Post()
        Return Blog.getPosts()
    End Function

    Public Function CategoriesDuBlog() As String()
        Return CType(Blog.getCategBlog(True), xmlWord.category()).Select(Function(c) CStr(c.categoryName)).ToArray()
    End Function

    Public Function ComsDuBlog(ByVal postId As Integer) As xmlWord.Comment()
        Return Blog.getComments(postId)
    End Function
End Module
