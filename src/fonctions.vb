''' <summary>
''' Reads and writes a blog client's local data as text files under messages/&lt;blogId&gt; and
''' conf. Posts and comments are stored as key-&gt;value lines read back with TextFieldParser, and
''' multi-line content is closed by an [endContenu] line. They are placed in pub, temp or temp/edit
''' depending on accueil.noConnexion and on whether their id is below 100000, the value each
''' offLine.cpt counter starts at. Most functions find the current blog through accueil.blogId, so
''' it must be set before they run; profile functions work on [startProfil]…[endProfil] blocks in
''' conf/profil.ini. Many functions report failure by returning False or -1, some after a message
''' box.
''' </summary>
Public Class fonctions
    'recupere le message depuis le fichier
    Function getPostIdText(ByVal nomFichier As String, ByVal nomId As String)
        ' Scans the file for the first line whose key before "->" equals nomId and returns its
        ' value as a String; for the key "contenu" it returns a List(Of String) with the first
        ' content line plus every following raw line up to [endContenu]. Example: the lines
        ' "contenu->Hi", "there", "[endContenu]" give {"Hi", "there"}. When no line matches, the
        ' Integer -1 is returned, so callers must check the type of the result.
        Dim ligne As String
        Dim mycollection As New List(Of String)

        Dim MyReader As Microsoft.VisualBasic.FileIO.TextFieldParser = My.Computer.FileSystem.OpenTextFieldParser(nomFichier)

        'récupération du post
        MyReader.Delimiters = New String() {"->"}
        ' Quotes are treated as ordinary text, and the parser's default whitespace trimming
        ' applies to each field, so values come back without leading or trailing spaces.
        MyReader.HasFieldsEnclosedInQuotes = False


        ' Loop through the whole file.
        Dim currentRow As String()
        While Not MyReader.EndOfData
            Try
                currentRow = MyReader.ReadFields()
                ' Only the first matching line counts, and the reader is closed before returning.
                ' Example: "titre->a->b" splits into {"titre","a","b"}, and the join below
                ' rebuilds "a->b".
                If currentRow(0) = nomId Then
                    ' The value may itself hold "->", so the fields after the key are joined back.
                    currentRow(1) = String.Join("->", currentRow, 1, currentRow.Length - 1)

                    ' The content lines after the first are read raw with ReadLine, so a "->"
                    ' inside them is not split and they are not trimmed.
                    If nomId = "contenu" Then
                        mycollection.Add(currentRow(1))

                        Do
                            ligne = MyReader.ReadLine()
                            ' The marker line itself is not added to the result.
                            If ligne <> "[endContenu]" Then
                                mycollection.Add(ligne)
                            End If
                        Loop Until ligne = "[endContenu]"

                        MyReader.Close()
                        Return mycollection
                    Else
                        MyReader.Close()
                        Return currentRow(1)
                    End If

                End If


            Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                ' Unlike the other readers in this class, a malformed line here only shows a
                ' message, and the scan goes on with the next line.
                MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
            End Try
        End While
        MyReader.Close()
        ' -1 signals a missing key; the return type is Object, so this Integer, the String and the
        ' List all share one return value.
        Return -1
    End Function

    'récupere tout les postes d'un blog
    Function getPostByBlogId(ByVal blogID As Integer)
        ' Collects the full paths of post files for blogID from pub, then temp, then temp/edit.
        ' GetFiles lists only the top level of a folder by default, so temp/edit needs its own
        ' pass and its files are not listed twice through temp. Here the blog id comes from the
        ' argument, not from accueil.blogId.
        Dim myCol As Collections.ObjectModel.ReadOnlyCollection(Of String)
        Dim mycollection As New List(Of String)

        myCol = My.Computer.FileSystem.GetFiles("messages/" & blogID & "/pub")
        For Each collect As String In myCol
            mycollection.Add(collect)
        Next
        myCol = My.Computer.FileSystem.GetFiles("messages/" & blogID & "/temp")
        For Each collect As String In myCol
            mycollection.Add(collect)
        Next

        myCol = My.Computer.FileSystem.GetFiles("messages/" & blogID & "/temp/edit")
        For Each collect As String In myCol
            mycollection.Add(collect)
        Next
        Return mycollection
    End Function

    'ecrire un post dans un fichier
    Function ecrirePostFichier(ByVal blogId As Integer, ByVal postId As Integer, ByVal titre As String, ByVal contenu As String, ByVal categ As String, ByVal com As Boolean, ByVal ping As Boolean, ByVal dte As Date, ByVal auteur As String, ByVal delCom As Boolean)
        ' Saves one post as a .msg file and returns True on success, or False after a message box.
        ' The target path uses accueil.blogId, while the blogId argument is written only as the
        ' blog_id line and used for the comment folders. tmp marks the temp and pub cases, where a
        ' fresh comment folder may be set up afterwards.
        Dim resultat As Boolean = False
        Dim name As String
        Dim tmp As Boolean = False

        Try
            If accueil.noConnexion = True Then

                ' Ids below 100000 are below the starting value of the offLine.cpt counters. Such
                ' a post is saved to temp/edit and its pub copy is removed, so getPostByBlogId
                ' lists it once. Example: postId 57 goes to temp/edit/post57.msg, and postId
                ' 100002 goes to temp/post100002.msg.
                If postId < 100000 Then
                    name = "messages/" & accueil.blogId & "/temp/edit/post" & postId & ".msg"

                    'suprimer le post dans pub
                    If My.Computer.FileSystem.FileExists("messages/" & accueil.blogId & "/pub/post" & postId & ".msg") Then
                        My.Computer.FileSystem.DeleteFile("messages/" & accueil.blogId & "/pub/post" & postId & ".msg")
                    End If
                Else
                    name = "messages/" & accueil.blogId & "/temp/post" & postId & ".msg"
                    tmp = True
                End If

            Else
                ' With noConnexion False, the post is written straight into pub, replacing any
                ' file with the same id.
                name = "messages/" & accueil.blogId & "/pub/post" & postId & ".msg"
                tmp = True
            End If
            Dim MyWriter As IO.StreamWriter
            ' False overwrites instead of appending, so saving again replaces the whole post.
            MyWriter = My.Computer.FileSystem.OpenTextFileWriter(name, False)

            ' getPostIdText parses these lines back and looks keys up by name, but contenu must be
            ' followed by its continuation lines and the [endContenu] marker.
            MyWriter.WriteLine("blog_id->{0}", blogId)
            MyWriter.WriteLine("post_id->{0}", postId)
            MyWriter.WriteLine("titre->{0}", titre)
            ' Write plus an explicit NewLine ends the last content line, so [endContenu] always
            ' lands on a line of its own, even when contenu contains line breaks.
            MyWriter.Write("contenu->{0}{1}", contenu, ControlChars.NewLine)
            MyWriter.WriteLine("[endContenu]")
            MyWriter.WriteLine("categ->{0}", categ)
            ' Booleans are stored as the lowercase words true and false.
            If com = True Then
                MyWriter.WriteLine("autoriserCom->true")
            Else
                MyWriter.WriteLine("autoriserCom->false")
            End If
            If ping = True Then
                MyWriter.WriteLine("autoriserPing->true")
            Else
                MyWriter.WriteLine("autoriserPing->false")
            End If

            MyWriter.WriteLine("auteur->" & auteur)
            ' The date is turned into text with the current culture's format.
            MyWriter.WriteLine("date->" & dte)

            MyWriter.Close()

            ' The comment folder is prepared only for posts written to temp or pub, and only when
            ' delCom is True; an edited post with an id below 100000 keeps its existing comment
            ' folder.
            If tmp = True Then
                'suprimer les commentaires
                If delCom = True Then

                    ' CreateDirectory builds missing parent folders and leaves existing ones in
                    ' place, so these calls work whether or not coms/<postId> exists yet.
                    My.Computer.FileSystem.CreateDirectory("messages/" + CStr(blogId) + "/coms/" + CStr(postId) + "/temp")
                    My.Computer.FileSystem.CreateDirectory("messages/" + CStr(blogId) + "/coms/" + CStr(postId) + "/pub")
                    My.Computer.FileSystem.CreateDirectory("messages/" + CStr(blogId) + "/coms/" + CStr(postId) + "/temp/edit")


                    ' créer le fichier delTmp.cm
                    Dim MyWriterDel As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" + CStr(blogId) + "/coms/" + CStr(postId) + "/delTmp.cm", False)
                    ' delTmp.cm is reset to a single blank line, which getComDelTemp skips, so
                    ' this post's comment list starts empty.
                    MyWriterDel.WriteLine(String.Empty)

                    MyWriterDel.Close()

                    Dim MyWriterCpt As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" + CStr(blogId) + "/coms/" + CStr(postId) + "/offLine.cpt", False)
                    ' The comment counter restarts at 100000, the same start value that
                    ' addProfilFichier gives the post counter.
                    MyWriterCpt.WriteLine("100000")
                    MyWriterCpt.Close()
                End If
            End If

            resultat = True

        Catch ex As Exception
            ' Any exception from deleting, writing or creating folders ends here with a message
            ' box; resultat then stays False, and steps already done are not undone.
            MsgBox("erreur" & ex.Message)
        End Try

        Return resultat

    End Function

    'Recupere une liste de categ et leur Id depuis le fichier
    Function getCategFichier(ByVal id As Boolean)
        ' Returns one column of categ.ini, whose lines have the form id->name: the ids when id is
        ' True, the names otherwise, in file order. The parser skips blank lines, such as the one
        ' addProfilFichier seeds the file with, so a new blog yields an empty list.
        Dim liste As New List(Of String)()
        Dim MyReader As Microsoft.VisualBasic.FileIO.TextFieldParser = My.Computer.FileSystem.OpenTextFieldParser("messages/" & accueil.blogId & "/categ.ini")
        MyReader.Delimiters = New String() {"->"}
        MyReader.HasFieldsEnclosedInQuotes = False

        ' Loop through the whole file.
        Dim currentRow As String()
        While Not MyReader.EndOfData
            Try
                currentRow = MyReader.ReadFields()

                If id = True Then
                    liste.Add(currentRow(0))
                Else
                    ' Example: the line "3->Sport" adds "3" when id is True and "Sport" otherwise.
                    liste.Add(currentRow(1))
                End If

            Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                ' A malformed line aborts the whole read: the reader is closed and False is
                ' returned instead of a list.
                MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                MyReader.Close()
                Return False
            End Try
        End While
        MyReader.Close()

        Return liste
    End Function

    'Recupere le listProfil depuis le fichier
    Function getListProfilFichier()
        ' Returns a List of five-element String arrays, one per [startProfil] block in
        ' conf/profil.ini, holding in order the values of the nom, id, adress, login and mdp
        ' lines.
        Dim t As String() = New String(4) {}
        Dim MyReader As Microsoft.VisualBasic.FileIO.TextFieldParser

        'tableau contenant tout les profil (etant lui meme un tableau)
        Dim profil As New List(Of String())

        MyReader = My.Computer.FileSystem.OpenTextFieldParser("conf/profil.ini")
        MyReader.Delimiters = New String() {"->"}
        MyReader.HasFieldsEnclosedInQuotes = False

        'on stoquera chaque fonction dans un tableau et chaque tableau de fonctions dans un tableau de profils.
        Dim ligne As String
        While Not MyReader.EndOfData
            Try
                ' Lines are read raw until a block start is found; anything else, including
                ' [endProfil], is skipped.
                ligne = MyReader.ReadLine()
                If ligne = "[startProfil]" Then
                    ' The five ReadFields calls run left to right, so each slot takes the value
                    ' after "->" of the next line in file order. The keys are not checked, so this
                    ' depends on the exact line order that addProfilFichier writes.
                    t = New String(4) {MyReader.ReadFields()(1), MyReader.ReadFields()(1), MyReader.ReadFields()(1), MyReader.ReadFields()(1), MyReader.ReadFields()(1)}
                    profil.Add(t)
                End If
            Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                MyReader.Close()
                ' A malformed line aborts with False instead of the list.
                Return False
            End Try
        End While
        MyReader.Close()
        Return profil
    End Function

    'Supprime un profil du fichier
    Function deleteProfilFichier(ByVal id As Integer)
        ' Removes the profile whose id equals the argument: it rebuilds conf/profil.ini from the
        ' other blocks, then deletes messages/<id> with all its content. It returns True, or False
        ' after a malformed line. Only [startProfil] blocks are copied; lines outside them are
        ' dropped from the rewritten file.
        Dim t As New List(Of String)
        Dim tab(6) As String
        Dim ligne As String
        Dim MyReader As Microsoft.VisualBasic.FileIO.TextFieldParser
        MyReader = My.Computer.FileSystem.OpenTextFieldParser("conf/profil.ini")
        MyReader.Delimiters = New String() {"->"}
        MyReader.HasFieldsEnclosedInQuotes = False

        'même mecanique qu'avec le pseudoId
        While Not MyReader.EndOfData
            Try
                ligne = MyReader.ReadLine()
                tab(0) = ligne

                If ligne = "[startProfil]" Then
                    tab(1) = MyReader.ReadFields()(1)
                    tab(2) = MyReader.ReadFields()(1)
                    tab(3) = MyReader.ReadFields()(1)
                    tab(4) = MyReader.ReadFields()(1)
                    tab(5) = MyReader.ReadFields()(1)
                    ' The seventh line of the block, normally [endProfil], is copied back exactly
                    ' as read.
                    tab(6) = MyReader.ReadLine()

                    ' The comparison is numeric, so an id line reading "07" matches id 7. Every
                    ' block with a different id is kept, so several blocks sharing the id are all
                    ' removed.
                    If CDbl(tab(2)) <> id Then
                        ' The leading NewLine reproduces the blank line that addProfilFichier puts
                        ' before each block.
                        t.Add(ControlChars.NewLine & tab(0))
                        t.Add("nom->" & tab(1))
                        t.Add("id->" & tab(2))
                        t.Add("adress->" & tab(3))
                        t.Add("login->" & tab(4))
                        t.Add("mdp->" & tab(5))
                        t.Add(tab(6))
                    End If
                End If
            Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                MyReader.Close()
                Return False
            End Try
        End While

        ' The reader is closed before the same file is reopened for writing.
        MyReader.Close()

        'ecriture du fichier
        Dim nomFichier As String = "conf/profil.ini"
        Dim MyWriter As IO.StreamWriter
        ' False truncates profil.ini, so the file ends up holding only the kept blocks.
        MyWriter = My.Computer.FileSystem.OpenTextFileWriter(nomFichier, False)

        'Ecriture de la liste t
        For Each elm As String In t
            MyWriter.WriteLine(elm)
        Next
        MyWriter.Close()

        'suppression du dossier correspondant
        My.Computer.FileSystem.DeleteDirectory("messages/" & id, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
        ' The data folder is removed only after profil.ini has been rewritten without the profile.
        Return True
    End Function

    'ajout d'un profil
    Function addProfilFichier(ByVal name As String, ByVal id As Integer, ByVal adress As String, ByVal login As String, ByVal pass As String)

        'écriture dans notre fichier

        Dim nomFichier As String = "conf/profil.ini"
        ' Appends a profile block to conf/profil.ini and builds the data folder for its id:
        ' messages/<id> with temp, temp/edit, pub and coms. It also writes seed files for
        ' categories, the post delete list, the offline post counter and the blog name. It returns
        ' True in every case, because errors while building the folder are caught and ignored.
        Dim MyWriter As IO.StreamWriter
        ' True appends, so existing profiles are kept; nothing stops the same id from being added
        ' twice.
        MyWriter = My.Computer.FileSystem.OpenTextFileWriter(nomFichier, True)
        MyWriter.WriteLine(ControlChars.NewLine & "[startProfil]")
        MyWriter.WriteLine("nom->" & name)
        MyWriter.WriteLine("id->" & CStr(id))
        MyWriter.WriteLine("adress->" & adress)
        MyWriter.WriteLine("login->" & login)
        MyWriter.WriteLine("mdp->" & pass)
        MyWriter.WriteLine("[endProfil]")

        MyWriter.Close()
            Try
                My.Computer.FileSystem.CreateDirectory("messages")
                My.Computer.FileSystem.CreateDirectory("messages/" + CStr(id) + "/temp")
                My.Computer.FileSystem.CreateDirectory("messages/" + CStr(id) + "/pub")
                My.Computer.FileSystem.CreateDirectory("messages/" + CStr(id) + "/temp/edit")
                My.Computer.FileSystem.CreateDirectory("messages/" + CStr(id) + "/coms")

                ' créer le fichier categ.ini
                Dim MyWriterCateg As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" + CStr(id) + "/categ.ini", False)
                ' categ.ini starts with one blank line, which the TextFieldParser readers skip.
                MyWriterCateg.WriteLine(String.Empty)
                MyWriterCateg.Close()

                ' créer le fichier delTmp.msg
                Dim MyWriterDel As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" + CStr(id) + "/delTmp.msg", False)
                ' delTmp.msg also starts blank; getMsgDelTemp ignores empty lines.
                MyWriterDel.WriteLine(String.Empty)
                MyWriterDel.Close()

                ' créer le fichier offline.cpt
                Dim MyWriterCpt As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" + CStr(id) + "/offLine.cpt", False)
                ' 100000 is the start of the offline post counter, the threshold that
                ' ecrirePostFichier compares post ids with.
                MyWriterCpt.WriteLine("100000")
                MyWriterCpt.Close()

                ' créer le fichier blogName.ini
                Dim MyWriterNom As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" + CStr(id) + "/blogName.ini", False)
                ' This is the default blog name, the same text getNomBlogFichier falls back to
                ' when reading throws.
                MyWriterNom.WriteLine("Nom du Blog")
                MyWriterNom.Close()
            Catch ex As Exception
            End Try
        Return True
    End Function

    'test du ping
    Function testPing(ByVal adress As String)

        ' Returns True when the host cannot be reached and False when the ping succeeds; the
        ' result means offline, not online. A non-success reply and any exception from Send, such
        ' as an unknown host name, both count as offline.
        Dim pingSender As New System.Net.NetworkInformation.Ping

        Dim reply As System.Net.NetworkInformation.PingReply
        Dim horsLigne As Boolean = False

        ' Lets the form process pending messages before Send blocks the thread until a reply or
        ' timeout.
        Windows.Forms.Application.DoEvents()
        'Test offline / online
        Try
            reply = pingSender.Send(adress)
            horsLigne = reply.Status <> System.Net.NetworkInformation.IPStatus.Success

        Catch ex As Exception
            horsLigne = True

        End Try

        pingSender.Dispose()
        pingSender = Nothing
        reply = Nothing
        Return horsLigne
    End Function

    'recupéère le compteur de post offline
    Function getCptOffline(ByVal id As Integer)
        ' Reads the offline post counter for blog id from the first line of its offLine.cpt. The
        ' line is converted to Integer implicitly, so a non-numeric line throws.
        Dim MyReader As IO.TextReader = New IO.StreamReader("messages/" + CStr(id) + "/offLine.cpt")

        Dim cpt As Integer = MyReader.ReadLine()
        MyReader.Close()

        Return cpt
    End Function

    'met à jour les post offline
    Sub updateCptOffline(ByVal id As Integer, ByVal value As Integer)
        ' Overwrites offLine.cpt with value as its only line, the form that getCptOffline reads
        ' back.
        Dim MyWriter As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" + CStr(id) + "/offLine.cpt", False)
        MyWriter.WriteLine(value)

        MyWriter.Close()
    End Sub

    'supprimer un post
    Function deletePostFichier(ByVal id As Integer)
        ' Deletes the post's comment folder, then the first existing file among temp, pub and
        ' temp/edit, and returns True only when a post file was deleted. The comment folder is
        ' removed even when no post file is found. At most one file is deleted, so a post present
        ' in two folders keeps its other copy.
        Dim message_temp As String = "messages/" & accueil.blogId & "/temp/post" & id & ".msg"
        Dim message As String = "messages/" & accueil.blogId & "/pub/post" & id & ".msg"
        Dim message_edit As String = "messages/" & accueil.blogId & "/temp/edit/post" & id & ".msg"
        Dim message_dirCom As String = "messages/" & accueil.blogId & "/coms/" & id

        Try
            'suprimer le dossier des commentaires
            If My.Computer.FileSystem.DirectoryExists(message_dirCom) Then
                My.Computer.FileSystem.DeleteDirectory(message_dirCom, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If

            If My.Computer.FileSystem.FileExists(message_temp) Then
                My.Computer.FileSystem.DeleteFile(message_temp)
                Return True
            Else
                If My.Computer.FileSystem.FileExists(message) Then
                    My.Computer.FileSystem.DeleteFile(message)
                    Return True
                Else
                    If My.Computer.FileSystem.FileExists(message_edit) Then
                        My.Computer.FileSystem.DeleteFile(message_edit)
                        Return True
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any I/O error returns False, possibly after the comment folder has already gone.
            Return False
        End Try
        Return False
    End Function

    'Enregistre une nouvelle categ
    Function addCategFichier(ByVal name As String, ByVal keep As Boolean)
        ' Writes name as one line of categ.ini: keep True appends, and keep False replaces the
        ' whole file with this line. Readers split categ.ini lines into an id field and a name
        ' field, so name is expected to hold the id->name pair already.
        Dim MyWriter As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" + CStr(accueil.blogId) + "/categ.ini", keep)
        'ajoute une categorie.
        Try
            MyWriter.WriteLine(name)
        Catch ex As Exception
            Return False
        End Try

        MyWriter.Close()
        Return True
    End Function

    'sauvegarde de la categ temp
    Function addCategTempFichier(ByVal name As String)
        ' Appends name as a line to categTemp.ini, creating the file if needed; the text is
        ' neither split nor checked.
        Dim MyWriter As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" + CStr(accueil.blogId) + "/categTemp.ini", True)
        'ajoute une categorie.
        Try
            MyWriter.WriteLine(name)
        Catch ex As Exception
            Return False
        End Try

        MyWriter.Close()
        Return True
    End Function

    'recupere les categ temp
    Function getCategTempFichier()
        ' Returns the names of categ.ini entries whose id field is exactly "-1", in file order; it
        ' reads categ.ini, not categTemp.ini. Example: "-1->Draft" adds "Draft", and "4->News"
        ' adds nothing.
        Dim MyReader As Microsoft.VisualBasic.FileIO.TextFieldParser = My.Computer.FileSystem.OpenTextFieldParser("messages/" + CStr(accueil.blogId) + "/categ.ini")
        MyReader.Delimiters = New String() {"->"}
        MyReader.HasFieldsEnclosedInQuotes = False
        Dim liste As New List(Of String)

        ' Loop through the whole file.
        Dim currentRow As String()
        While Not MyReader.EndOfData
            Try
                currentRow = MyReader.ReadFields()

                If currentRow(0) = "-1" Then
                    liste.Add(currentRow(1))
                End If

            Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                MyReader.Close()
                Return False
            End Try
        End While
        MyReader.Close()
        Return liste
    End Function

    'delete la categ temp 
    Function deleteCategTempFichier(ByVal id As String)
        ' Appends id as a new line to categTemp.ini and removes nothing, so the file grows by one
        ' line per call, next to the lines from addCategTempFichier.
        Dim MyWriter As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" + CStr(accueil.blogId) + "/categTemp.ini", True)
        'ajoute une categorie.
        Try
            MyWriter.WriteLine(id)

        Catch ex As Exception
            Return False
        End Try

        MyWriter.Close()
        Return True
    End Function

    'recupere les id categ temp 
    Function getIdCategTempFichier()
        Dim MyReader As IO.StreamReader
        Dim liste As New List(Of String)
        ' Returns every line of categTemp.ini as read, blank ones included, or False if reading
        ' fails. The file must exist, because it is opened outside the Try.
        MyReader = My.Computer.FileSystem.OpenTextFileReader("messages/" + CStr(accueil.blogId) + "/categTemp.ini")
        Try
            While Not MyReader.EndOfStream
                liste.Add(MyReader.ReadLine)
            End While
        Catch ex As Exception
            MyReader.Close()
            Return False
        End Try
        MyReader.Close()
        Return liste
    End Function

    'supprime une categ
    Function deleteCategFichier(ByVal name As String)
        ' Rewrites categ.ini without every entry whose name field equals name, and returns True,
        ' or False on a malformed line or write error. Kept lines are rebuilt from their first two
        ' fields only, so "2->a->b" comes back as "2->a", and blank lines disappear.
        Dim MyReader As Microsoft.VisualBasic.FileIO.TextFieldParser = My.Computer.FileSystem.OpenTextFieldParser("messages/" + CStr(accueil.blogId) + "/categ.ini")
        MyReader.Delimiters = New String() {"->"}
        MyReader.HasFieldsEnclosedInQuotes = False
        Dim liste As New List(Of String)

        ' Loop through the whole file.
        Dim currentRow As String()
        While Not MyReader.EndOfData
            Try
                currentRow = MyReader.ReadFields()
                If currentRow(1) <> name Then
                    liste.Add(currentRow(0) & "->" & currentRow(1))
                End If

            Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                MyReader.Close()
                Return False
            End Try
        End While
        MyReader.Close()

        ' The reader was closed above, before the file is truncated and rewritten.
        Dim MyWriter As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" + CStr(accueil.blogId) + "/categ.ini", False)
        Try

            For Each line As String In liste
                MyWriter.WriteLine(line)

            Next
        Catch ex As Exception
            Return False
        End Try

        MyWriter.Close()
        Return True
    End Function

    'recupere les id categ
    Function getIdCategFichier(ByVal name As String)
        ' Returns the id field of the first categ.ini entry named name, as a String, or False when
        ' there is none or a line is malformed. With duplicate names, only the first id is found.
        Dim MyReader As Microsoft.VisualBasic.FileIO.TextFieldParser = My.Computer.FileSystem.OpenTextFieldParser("messages/" + CStr(accueil.blogId) + "/categ.ini")
        MyReader.Delimiters = New String() {"->"}
        MyReader.HasFieldsEnclosedInQuotes = False

        ' Loop through the whole file.
        Dim currentRow As String()
        While Not MyReader.EndOfData
            Try
                currentRow = MyReader.ReadFields()
                If currentRow(1) = name Then
                    MyReader.Close()
                    Return currentRow(0)
                End If

            Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                MyReader.Close()
                Return False
            End Try
        End While
        MyReader.Close()

        Return False
    End Function

    'enregistrer le nom du blog
    Function updateNomBlogFichier(ByVal name As String)
        ' Replaces blogName.ini with name as its only line.
        Dim MyWriter As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" + CStr(accueil.blogId) + "/blogName.ini", False)
        Try
            MyWriter.WriteLine(name)
        Catch ex As Exception
            MyWriter.Close()
            Return False
        End Try
        MyWriter.Close()
        Return True
    End Function

    'recupere le nom du blog
    Function getNomBlogFichier()
        ' Returns the first line of blogName.ini. The default text is used only when the read
        ' throws; an empty file yields Nothing.
        Dim MyReader As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader("messages/" + CStr(accueil.blogId) + "/blogName.ini")
        Dim res As String

        Try
            res = MyReader.ReadLine()
        Catch ex As Exception
            res = "Nom du Blog"
        End Try

        MyReader.Close()
        Return res

    End Function

    'recupere le cpt blog
    Function getCptBlog()

        ' Returns the blog counter kept in conf/cptBlog.ini, first creating the file with 0 if it
        ' is absent, so a fresh setup starts at 0. The conf folder must exist for that creation to
        ' succeed.
        If Not My.Computer.FileSystem.FileExists("conf/cptBlog.ini") Then
            Dim MyWriter As IO.StreamWriter = New IO.StreamWriter("conf/cptBlog.ini", False)
            MyWriter.WriteLine("0")
            MyWriter.Close()
        End If
        Dim MyReader As IO.TextReader = New IO.StreamReader("conf/cptBlog.ini")
        ' The conversion to Integer is implicit, so a non-numeric first line throws.
        Dim cpt As Integer = MyReader.ReadLine()
        MyReader.Close()

        Return cpt
    End Function

    'enregistrement du cpt blog
    Sub updateCptBlog(ByVal value As Integer)
        ' Overwrites conf/cptBlog.ini with value, the line getCptBlog reads.
        Dim MyWriter As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("conf/cptBlog.ini", False)
        MyWriter.WriteLine(value)

        MyWriter.Close()
    End Sub

    'Recupere les msg ds delTmp.msg
    Function getMsgDelTemp()
        ' Returns the non-empty lines of the current blog's delTmp.msg, which updateMsgDelTemp
        ' fills; the blank seed line from addProfilFichier is skipped.
        Dim MyReader As IO.StreamReader = New IO.StreamReader("messages/" + CStr(accueil.blogId) + "/delTmp.msg")
        Dim ligne As String
        Dim listeDelMsg As New List(Of String)

        While Not MyReader.EndOfStream
            ligne = MyReader.ReadLine()
            If ligne <> "" Then
                listeDelMsg.Add(ligne)
            End If
        End While
        MyReader.Close()
        Return listeDelMsg
    End Function

    'ajout une ligne ds delTmp.mgs
    Sub updateMsgDelTemp(ByVal id As String)
        ' The True argument opens the StreamWriter in append mode and creates the file if it is
        ' missing.
        Dim MyWriter As IO.StreamWriter = New IO.StreamWriter("messages/" + CStr(accueil.blogId) + "/delTmp.msg", True)
        MyWriter.WriteLine(id)
        MyWriter.Close()
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''
    '                COMMENTAIRE
    ''''''''''''''''''''''''''''''''''''''''''''''''''

    'enregistrement de comm dans un fichier
    Function ecrireComFichier(ByVal postId As Integer, ByVal comId As Integer, ByVal contenu As String, ByVal dte As Date, ByVal auteur As String)
        ' Saves one comment under coms/<postId> of the current blog, in the same key->value layout
        ' as a post but without blog_id, and returns True, or False on any exception. Placement
        ' mirrors ecrirePostFichier: offline ids below 100000 go to temp/edit with the pub copy
        ' removed, offline ids from 100000 up go to temp, and online saves go to pub. Example:
        ' offline comId 12 of post 5 goes to coms/5/temp/edit/com12.cm.
        Dim resultat As Boolean = False
        Dim name As String
        Try
            Dim MyWriter As IO.StreamWriter


            If accueil.noConnexion = True Then
                If comId < 100000 Then
                    name = "messages/" & accueil.blogId & "/coms/" & postId & "/temp/edit/com" & comId & ".cm"

                    'suprimer le com dans pub
                    If My.Computer.FileSystem.FileExists("messages/" & accueil.blogId & "/coms/" & postId & "/pub/com" & comId & ".cm") Then
                        My.Computer.FileSystem.DeleteFile("messages/" & accueil.blogId & "/coms/" & postId & "/pub/com" & comId & ".cm")
                    End If
                Else
                    name = "messages/" & accueil.blogId & "/coms/" & postId & "/temp/com" & comId & ".cm"
                End If
            Else
                name = "messages/" & accueil.blogId & "/coms/" & postId & "/pub/com" & comId & ".cm"
            End If
            MyWriter = My.Computer.FileSystem.OpenTextFileWriter(name, False)

            MyWriter.WriteLine("post_id->{0}", postId)
            MyWriter.WriteLine("com_id->{0}", comId)
            ' As for posts, the explicit NewLine keeps [endContenu] on its own line for
            ' getPostIdText.
            MyWriter.Write("contenu->{0}{1}", contenu, ControlChars.NewLine)
            MyWriter.WriteLine("[endContenu]")

            MyWriter.WriteLine("auteur->" & auteur)
            MyWriter.WriteLine("date->" & dte)


            MyWriter.Close()
            resultat = True
        Catch ex As Exception
            Return False
        End Try

        Return resultat
    End Function

    'récupère les com d'un post
    Function getComByPostId(ByVal PostID As Integer)
        ' Lists comment file paths for PostID from pub, temp and temp/edit, in that order and top
        ' level only. All three folders must exist, as ecrirePostFichier sets them up.
        Dim myCol As Collections.ObjectModel.ReadOnlyCollection(Of String)
        Dim mycollection As New List(Of String)

        myCol = My.Computer.FileSystem.GetFiles("messages/" & accueil.blogId & "/coms/" & PostID & "/pub")
        For Each collect As String In myCol
            mycollection.Add(collect)
        Next
        myCol = My.Computer.FileSystem.GetFiles("messages/" & accueil.blogId & "/coms/" & PostID & "/temp")
        For Each collect As String In myCol
            mycollection.Add(collect)
        Next
        myCol = My.Computer.FileSystem.GetFiles("messages/" & accueil.blogId & "/coms/" & PostID & "/temp/edit")
        For Each collect As String In myCol
            mycollection.Add(collect)
        Next
        Return mycollection
    End Function

    'function supprimer un com 
    Function deleteComFichier(ByVal id As Integer, ByVal postId As Integer)
        ' Deletes the first existing copy among temp, pub and temp/edit and returns True, or False
        ' when none exists or deletion fails. The comment folder and counters are left as they
        ' are.
        Dim message_temp As String = "messages/" & accueil.blogId & "/coms/" & postId & "/temp/com" & id & ".cm"
        Dim message As String = "messages/" & accueil.blogId & "/coms/" & postId & "/pub/com" & id & ".cm"
        Dim message_edit As String = "messages/" & accueil.blogId & "/coms/" & postId & "/temp/edit/com" & id & ".cm"

        Try
            If My.Computer.FileSystem.FileExists(message_temp) Then
                My.Computer.FileSystem.DeleteFile(message_temp)
                Return True
            Else
                If My.Computer.FileSystem.FileExists(message) Then
                    My.Computer.FileSystem.DeleteFile(message)
                    Return True
                Else
                    If My.Computer.FileSystem.FileExists(message_edit) Then
                        My.Computer.FileSystem.DeleteFile(message_edit)
                        Return True
                    End If
                End If
            End If

        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    'Recupere les coms à corbeille
    Function getComDelTemp(ByVal idPost As Integer)
        ' Returns the non-empty lines of the post's delTmp.cm, which updateComDelTemp fills; the
        ' blank seed line written by ecrirePostFichier is skipped.
        Dim MyReader As IO.StreamReader = New IO.StreamReader("messages/" + CStr(accueil.blogId) + "/coms/" + CStr(idPost) + "/delTmp.cm")
        Dim ligne As String
        Dim listeDelMsg As New List(Of String)

        While Not MyReader.EndOfStream
            ligne = MyReader.ReadLine()
            If ligne <> "" Then
                listeDelMsg.Add(ligne)
            End If
        End While
        MyReader.Close()
        Return listeDelMsg
    End Function

    'Ajouter des coms à la corbeille
    Sub updateComDelTemp(ByVal id As String, ByVal postId As Integer)
        ' Appends id to the post's delTmp.cm, creating the file if needed.
        Dim MyWriter As IO.StreamWriter = New IO.StreamWriter("messages/" + CStr(accueil.blogId) + "/coms/" + CStr(postId) + "/delTmp.cm", True)
        MyWriter.WriteLine(id)
        MyWriter.Close()
    End Sub

    'verifie si un commentaire a contenu de nouvelles information a transmetre
    Function getCptComOffline(ByVal id As Integer)
        ' Reads the offline comment counter for post id from coms/<id>/offLine.cpt, which
        ' ecrirePostFichier seeds with 100000; CInt throws on a non-numeric line.
        Dim MyReader As New IO.StreamReader("messages/" & accueil.blogId & "/coms/" & id & "/offLine.cpt")

        Dim cpt As Integer = CInt(MyReader.ReadLine())
        MyReader.Close()
        Return cpt
    End Function

    'met à jour les com
    Sub updateCptComOffline(ByVal id As Integer, ByVal value As Integer)
        ' Overwrites the post's comment counter with value, the line getCptComOffline reads back.
        Dim MyWriter As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter("messages/" & accueil.blogId & "/coms/" & id & "/offLine.cpt", False)
        MyWriter.WriteLine(value)
        MyWriter.Close()
    End Sub

    'move Com
    Sub moveCom(ByVal oldId As Integer, ByVal newId As String)

        ' Renames coms/<oldId> to coms/<newId> inside the same parent, since RenameDirectory takes
        ' a bare new name; nothing happens when the source folder is absent. Only the folder name
        ' changes, and the files inside, with their post_id lines, stay as written. Example: oldId
        ' 100004 and newId "31" turn coms/100004 into coms/31.
        Dim dirSource As String = "messages/" & accueil.blogId & "/coms/" & oldId

        If My.Computer.FileSystem.DirectoryExists(dirSource) Then
            My.Computer.FileSystem.RenameDirectory(dirSource, newId)
        End If
    End Sub

End Class
