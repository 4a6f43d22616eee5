''' <summary>
''' Form that sends the queued local changes to the blog, then rebuilds the local copies from what
''' the server returns.
''' </summary>
Public Class Synchronisation

    ''' <summary>
    ''' Runs the whole sync. The order is category adds, category deletes,
    ''' category file rebuild, new posts, edited posts, post deletes, pub rebuild, then comments for
    ''' each post folder.
    ''' </summary>
    Public Sub synchroniser()
        '------------------------------ recupérer les categories des blogs -----------------------------------
        'recuperer les categories d'un blog --> (categoryId ,ParentId, categoryName)
        '-----------------------------------------------------------------------------------------------------
        'getCategBlog() pour connaitre les categories actuellement présentes dans le blog
        'parcourir la categ pour chercher le nom correspondant --> recuperer le fichier (categorie lorsque categ 1)
        'categ 
        Dim categBlog As xmlWord.category()

        For Each categ As String In fonctions.getCategTempFichier()
            xmlWord.addCategBlog(categ)
        Next

        ' suppression des categ donn l id enregistré dans le fichier
        If My.Computer.FileSystem.FileExists("messages/" & accueil.blogId & "/categTemp.ini") Then
            ' pour chaque element du fichier appeler la fonction delCateg
            For Each categId As String In fonctions.getIdCategTempFichier()
                ' Ids equal to -1 are skipped and never sent for deletion.
                If categId <> -1 Then
                    xmlWord.delCategBlog(categId)
                End If
            Next

            ' This runs only after every deletion call returns, so if one throws, the queue file
            ' stays for the next sync.
            My.Computer.FileSystem.DeleteFile("messages/" & accueil.blogId & "/categTemp.ini")
        End If

        categBlog = xmlWord.getCategBlog(True)
        ' The call with False runs once, before the loop. Each server category is then written as
        ' "id->name", for example "5->News".
        fonctions.addCategFichier("", False)
        For Each categ As xmlWord.category In categBlog
            fonctions.addCategFichier(categ.categoryId & "->" & categ.categoryName, True)
        Next


        ' ------------------------------ recupérer les commentaires Temporaires -----------------------------------
        'Recuperer idPost --> chercher sa categorie
        'Envoyer le nouveau post sur le blog
        ' -----------------------------------------------------------------------------------------------------
        ' dans le cas d un nouveau post 
        Dim nomPostFic As String
        Dim contenuPostFic As List(Of String)
        Dim categPostBlog As String
        Dim idPostBlog As String
        Dim idPostFic As Integer
        Dim datePostFic As Date
        Dim auteurPostFic As String
        Dim autCom, autPing As Boolean
        If My.Computer.FileSystem.DirectoryExists("messages/" & accueil.blogId & "/temp") Then
            Dim files As ObjectModel.ReadOnlyCollection(Of String)
            files = My.Computer.FileSystem.GetFiles("messages/" & accueil.blogId & "/temp")

            Dim contenuPostFicText As String
            contenuPostFicText = ""
            ' obtenir le nom du post 
            contenuPostFic = New List(Of String)
            For Each file In files
                nomPostFic = fonctions.getPostIdText(file, "titre")
                contenuPostFic = fonctions.getPostIdText(file, "contenu")
                categPostBlog = fonctions.getPostIdText(file, "categ")
                datePostFic = fonctions.getPostIdText(file, "date")
                auteurPostFic = fonctions.getPostIdText(file, "auteur")
                ' This is the local id. Comments filed under it are moved to the id the server
                ' returns.
                idPostFic = fonctions.getPostIdText(file, "post_id") ' conserver le numero du commentaire pour la synchro de post
                ' Only the exact text "true" enables the option. Any other value, empty included,
                ' disables it.
                If fonctions.getPostIdText(file, "autoriserCom") = "true" Then
                    autCom = True
                Else
                    autCom = False
                End If
                If fonctions.getPostIdText(file, "autoriserPing") = "true" Then
                    autPing = True
                Else
                    autPing = False
                End If

                ' Every line, the last included, ends with vbNewLine, so ["a","b"] becomes "a" &
                ' vbNewLine & "b" & vbNewLine.
                contenuPostFicText = ""
                For Each ligne In contenuPostFic
                    contenuPostFicText = contenuPostFicText & ligne & vbNewLine
                Next
                ' envoyer sur le blog
                Dim idNouveauPost As String = xmlWord.addPostBlog(nomPostFic, contenuPostFicText, categPostBlog, autPing, autCom)
                'mettre à jour le commentaire et déplacer le fichier
                fonctions.ecrirePostFichier(accueil.blogId, idNouveauPost, nomPostFic, contenuPostFicText, categPostBlog, autCom, autPing, datePostFic, auteurPostFic, False)
                ' This needs the id from addPostBlog, and it must run before the comment loop so
                ' the moved comments are found under the new post folder.
                fonctions.moveCom(idPostFic, idNouveauPost)
                ' The queued file is removed only after the post is sent and written locally.
                My.Computer.FileSystem.DeleteFile(file)
            Next
        End If

        ' ------------------------------ recupérer les commentaires Temporaires edit -----------------------------------
        'Recuperer idPost --> chercher sa categorie
        'Envoyer le nouveau post sur le blog
        ' -----------------------------------------------------------------------------------------------------
        If My.Computer.FileSystem.DirectoryExists("messages/" & accueil.blogId & "/temp/edit") Then
            Dim files As ObjectModel.ReadOnlyCollection(Of String)
            files = My.Computer.FileSystem.GetFiles("messages/" & accueil.blogId & "/temp/edit")

            Dim contenuPostFicText As String
            contenuPostFicText = ""
            ' obtenir le nom du post 
            contenuPostFic = New List(Of String)
            For Each file In files
                nomPostFic = fonctions.getPostIdText(file, "titre")
                contenuPostFic = fonctions.getPostIdText(file, "contenu")
                categPostBlog = fonctions.getPostIdText(file, "categ")
                datePostFic = fonctions.getPostIdText(file, "date")
                auteurPostFic = fonctions.getPostIdText(file, "auteur")
                ' Here post_id is passed to editPostBlog as the blog's own post id.
                idPostBlog = fonctions.getPostIdText(file, "post_id") ' conserver le numero du commentaire pour la synchro de post
                If fonctions.getPostIdText(file, "autoriserCom") = "true" Then
                    autCom = True
                Else
                    autCom = False
                End If
                If fonctions.getPostIdText(file, "autoriserPing") = "true" Then
                    autPing = True
                Else
                    autPing = False
                End If

                contenuPostFicText = ""
                For Each ligne In contenuPostFic
                    contenuPostFicText = contenuPostFicText & ligne & vbNewLine
                Next
                ' envoyer sur le blog
                xmlWord.editPostBlog(idPostBlog, nomPostFic, contenuPostFicText, categPostBlog, autPing, autCom, datePostFic)

                'mettre à jour le commentaire et déplacer le fichier
                fonctions.ecrirePostFichier(accueil.blogId, idPostBlog, nomPostFic, contenuPostFicText, categPostBlog, autCom, autPing, datePostFic, auteurPostFic, False)
                My.Computer.FileSystem.DeleteFile(file)
            Next
        End If

        ' ------------------------------ recupérer les commentaires a supprimer -----------------------------------
        ' -----------------------------------------------------------------------------------------------------
        If My.Computer.FileSystem.FileExists("messages/" & accueil.blogId & "/delTmp.msg") Then
            Dim toDelete As List(Of String)
            toDelete = fonctions.getMsgDelTemp()
            For Each postId In toDelete
                xmlWord.delPostBlog(postId)
            Next
            Dim streamDelTmp As IO.StreamWriter
            ' The file is truncated to one blank line and kept, not deleted.
            streamDelTmp = My.Computer.FileSystem.OpenTextFileWriter("messages/" & accueil.blogId & "/delTmp.msg", False)
            streamDelTmp.WriteLine("")
            streamDelTmp.Close()
        End If

        ' ------------------------------ MISE A JOUR DES POSTS METTRE LES FICHIERS A JOUR AVEC AU MOINS LE NUMERO DE POST ------------------
        'enregister les nouveau posts dans le fichier
        Dim filesPosts As ObjectModel.ReadOnlyCollection(Of String)
        ' This requires the pub folder to exist. It is emptied before the fetch, so if getPosts
        ' fails, pub stays empty until the next sync.
        filesPosts = My.Computer.FileSystem.GetFiles("messages/" & accueil.blogId & "/pub")
        For Each file In filesPosts
            System.IO.File.Delete(file)
        Next

        'Pour chaque post sur le blog pub --> creer un fichier
        Dim postBlog() As xmlWord.Post
        ' Fetched after all pushes, so the rebuilt files include the changes just sent.
        postBlog = xmlWord.getPosts()

        For Each post As xmlWord.Post In postBlog
            ' Any value other than 1 means not allowed.
            If post.mt_allow_comments = 1 Then
                autCom = True
            Else
                autCom = False
            End If
            If post.mt_allow_pings = 1 Then
                autPing = True
            Else
                autPing = False
            End If
            ' Only the first category is kept. A post with no categories throws here; the error is
            ' shown, that post gets no file, and the loop goes on. The comment folder is made only
            ' when missing, so the comment queues below are not emptied before they are sent.
            Try
                fonctions.ecrirePostFichier(accueil.blogId, post.postid, post.title, post.description, post.categories(0), autCom, autPing, post.dateCreated, post.wp_author_display_name, Not My.Computer.FileSystem.DirectoryExists("messages/" & accueil.blogId & "/coms/" & post.postid))
            Catch ex As Exception
                MsgBox("erreur" & ex.Message)
            End Try

        Next

        Dim folderComDir As ObjectModel.ReadOnlyCollection(Of String)
        ' Only posts that have a folder here get their comments synced. Posts without one get no
        ' comment files.
        folderComDir = My.Computer.FileSystem.GetDirectories("messages/" & accueil.blogId & "/coms/")

        'pour chaque commentaire --> sauvegarder vers le serveur si connection ok
        Dim idPost As Integer
        Dim tabNomFic() As String

        For Each folderCom In folderComDir
            tabNomFic = folderCom.Split(IO.Path.DirectorySeparatorChar)
            ' The last path segment is taken as the post id, so "…\coms\12" gives 12. A
            ' non-numeric folder name throws here.
            idPost = tabNomFic(tabNomFic.Length - 1)

            'folderCom c est le chemin du dossier est ce que idPost c est la fin du chemin 10/13/ 
            If My.Computer.FileSystem.DirectoryExists("messages/" & accueil.blogId & "/coms/" & idPost & "/temp") Then

                'récuperer les fichiers 
                Dim filesComs As ObjectModel.ReadOnlyCollection(Of String)
                filesComs = My.Computer.FileSystem.GetFiles("messages/" & accueil.blogId & "/coms/" & idPost & "/temp")

                Dim contenuComFic As String
                Dim contenuComLines As List(Of String)
                Dim dateComFichier As Date
                Dim auteurComFichier As String
                contenuComLines = New List(Of String)
                contenuComFic = ""
                Dim idCom As String
                ' parcourir tous les fichier pour joindre les commentaires a la date du fichier
                For Each fileCom In filesComs
                    contenuComLines = fonctions.getPostIdText(fileCom, "contenu")
                    dateComFichier = fonctions.getPostIdText(fileCom, "date")

                    auteurComFichier = fonctions.getPostIdText(fileCom, "auteur")
                    contenuComFic = ""
                    For Each ligne In contenuComLines
                        contenuComFic = contenuComFic + ligne & vbNewLine
                    Next


                    ' The file is written with the id the server returns, then the queued file is
                    ' removed.
                    idCom = xmlWord.addComBlog(idPost, contenuComFic, auteurComFichier)
                    ' on a le nouvel id du commentaire 
                    fonctions.ecrireComFichier(idPost, idCom, contenuComFic, dateComFichier, auteurComFichier)
                    My.Computer.FileSystem.DeleteFile(fileCom)
                Next

            End If

            ' Edits keep their existing com_id, so no id change happens here.
            If My.Computer.FileSystem.DirectoryExists("messages/" & accueil.blogId & "/coms/" & idPost & "/temp/edit") Then
                Dim contenuComTmp As List(Of String)
                Dim contenuComTmpText As String
                contenuComTmpText = ""
                Dim filesCom As ObjectModel.ReadOnlyCollection(Of String)
                filesCom = My.Computer.FileSystem.GetFiles("messages/" & accueil.blogId & "/coms/" & idPost & "/temp/edit")
                contenuComTmp = New List(Of String)
                Dim dateComFichier As Date
                Dim auteurComFichier, idComFichier As String
                For Each fileCom In filesCom
                    contenuComTmp = fonctions.getPostIdText(fileCom, "contenu")

                    dateComFichier = fonctions.getPostIdText(fileCom, "date")
                    auteurComFichier = fonctions.getPostIdText(fileCom, "auteur")
                    idComFichier = fonctions.getPostIdText(fileCom, "com_id")
                    contenuComTmpText = ""

                    For Each ligne In contenuComTmp
                        contenuComTmpText = contenuComTmpText + ligne & vbNewLine
                    Next

                    xmlWord.editComBlog(idComFichier, contenuComTmpText, auteurComFichier, dateComFichier)
                    fonctions.ecrireComFichier(idPost, idComFichier, contenuComTmpText, dateComFichier, auteurComFichier)
                    My.Computer.FileSystem.DeleteFile(fileCom)
                Next
            End If

            ' Comment deletions are sent before the pub folder is rebuilt, so deleted comments are
            ' not fetched back.
            If My.Computer.FileSystem.FileExists("messages/" & accueil.blogId & "/coms/" & idPost & "/delTmp.cm") Then
                Dim toDelCom As List(Of String)
                toDelCom = fonctions.getComDelTemp(idPost)
                For Each comId In toDelCom
                    xmlWord.delComBlog(comId)
                Next
                Dim streamDelTmpCom As IO.StreamWriter
                streamDelTmpCom = My.Computer.FileSystem.OpenTextFileWriter("messages/" & accueil.blogId & "/coms/" & idPost & "/delTmp.cm", False)
                streamDelTmpCom.WriteLine("")
                streamDelTmpCom.Close()
            End If

            'Pour chaque commentaire du blog pub --> creer un fichier 
            Dim filesComPub As ObjectModel.ReadOnlyCollection(Of String)
            ' The pub subfolder must exist in each post folder, or GetFiles throws.
            filesComPub = My.Computer.FileSystem.GetFiles("messages/" & accueil.blogId & "/coms/" & idPost & "/pub")
            For Each fileComPub In filesComPub
                System.IO.File.Delete(fileComPub)
            Next

            Dim comBlog() As xmlWord.Comment
            comBlog = xmlWord.getComments(idPost)
            For Each com As xmlWord.Comment In comBlog
                ' The file is placed under the post id the server reports, not the folder name.
                fonctions.ecrireComFichier(com.post_id, com.comment_id, com.content, com.date_created_gmt, com.author)
            Next
        Next

    End Sub

End Class
