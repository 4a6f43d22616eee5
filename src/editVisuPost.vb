''' <summary>
''' Shows a stored blog post read-only, lets the user switch to an editor, preview the edits and
''' publish them. addVisuInfo must run first: it fills the read-only view and keeps the post's
''' values in the form's fields, which the Edit, Preview and Publish handlers reuse. Edit copies
''' those fields into the editor, Preview copies the editor's values back into the read-only view,
''' and Ok goes back to the editor. Publish sends the edit online unless offline, always rewrites
''' the local file, refreshes the list in accueil and closes the form.
''' </summary>
Public Class editVisuPost

    ''' <summary>
    ''' Values of the post as received by addVisuInfo. id, dte and aut have no editor control, so
    ''' Preview and Publish always reuse these stored values.
    ''' </summary>
    Dim titr As String
    Dim cont As List(Of String)
    Dim cate As String
    Dim id As Integer
    Dim autCom As Boolean
    Dim autPing As Boolean
    Dim dte As DateTime
    Dim aut As String

    '#########################
    ' GESTION DES ÉVÈNEMENTS
    '#########################

    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        TextBoxTitre.Show()
        RichTextBoxContenu.Show()
        ComboBoxCateg.Show()
        CheckBoxCom.Show()
        CheckBoxPing.Show()
        ButtonPub.Show()
        ButtonVisu.Show()
        ButtonAnnul.Show()

        ButtonAnnul2.Hide()
        ButtonEdit.Hide()
        TextBoxVisuTitre.Hide()
        RichTextBoxVisuContenu.Hide()
        GroupBoxInfo.Hide()

        TextBoxTitre.Text = titr

        RichTextBoxContenu.Text = ""

        ' Adds a CRLF after each line, so {"a","b"} becomes "a", CRLF, "b", CRLF, with a trailing
        ' line break.
        For Each ligne As String In cont
            RichTextBoxContenu.Text &= ligne & vbCrLf
        Next

        ' index stays 0 when cate matches no entry, which selects the first category. If the name
        ' appears twice, the later match wins.
        Dim listeCateg As List(Of String) = fonctions.getCategFichier(False)
        Dim i As Integer = 0
        Dim index As Integer
        For Each categ As String In listeCateg
            ComboBoxCateg.Items.Add(categ)
            If (cate = categ) Then
                index = i
            End If
            i += 1
        Next
        ComboBoxCateg.SelectedIndex = index

        ' The boxes are only ever checked here, never unchecked, so a false flag leaves the
        ' designer's default state.
        If autCom Then
            CheckBoxCom.Checked = True
        End If
        If autPing Then
            CheckBoxPing.Checked = True
        End If

    End Sub

    Private Sub ButtonAnnul2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnnul2.Click
        Me.Close()
    End Sub

    Private Sub ButtonAnnul_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnnul.Click
        Me.Close()
    End Sub

    Public Sub addVisuInfo(ByVal titre As String, ByVal contenu As List(Of String), ByVal categ As String, ByVal postId As String, ByVal auteur As String, ByVal dateMsg As String, ByVal com As Boolean, ByVal ping As Boolean)

        titr = titre
        cont = contenu
        cate = categ
        autCom = com
        autPing = ping
        ' postId must be an integer string and dateMsg a date DateTime.Parse accepts, otherwise
        ' these conversions throw before the view is filled.
        id = CInt(postId)
        aut = auteur
        dte = DateTime.Parse(dateMsg)

        TextBoxVisuTitre.Text = titre

        RichTextBoxVisuContenu.Text = ""

        For Each ligne As String In contenu
            RichTextBoxVisuContenu.Text &= ligne & vbCrLf
        Next

        ' Day and month are not zero-padded: day 5 of month 3 shows as "5/3/" followed by the
        ' year.
        RichTextBoxInfo.Text = "Publié le " & dte.Day & "/" & dte.Month & "/" & dte.Year & " par " & auteur & " dans la catégorie """ & categ & """"

        RichTextBoxInfo.Text &= vbCrLf & "Les commentaires sont "

        If com Then
            RichTextBoxInfo.Text &= "activés "
        Else
            RichTextBoxInfo.Text &= "désactivés "
        End If

        RichTextBoxInfo.Text &= "et les pings sont "

        If ping Then
            RichTextBoxInfo.Text &= "activés "
        Else
            RichTextBoxInfo.Text &= "désactivés "
        End If
    End Sub

    Private Sub ButtonVisu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonVisu.Click

        ' The preview reads the editor controls rather than the stored fields. Only date and
        ' author come from the original post.
        TextBoxVisuTitre.Text = TextBoxTitre.Text

        RichTextBoxVisuContenu.Text = RichTextBoxContenu.Text

        ' Uses the selected combo item, while Publish reads ComboBoxCateg.Text.
        RichTextBoxInfo.Text = "Publié le " & dte.Day & "/" & dte.Month & "/" & dte.Year & " par " & aut & " dans la catégorie """ & ComboBoxCateg.SelectedItem & """"

        RichTextBoxInfo.Text &= vbCrLf & "Les commentaires sont "

        If CheckBoxCom.Checked Then
            RichTextBoxInfo.Text &= "activés "
        Else
            RichTextBoxInfo.Text &= "désactivés "
        End If

        RichTextBoxInfo.Text &= "et les pings sont "

        If CheckBoxPing.Checked Then
            RichTextBoxInfo.Text &= "activés "
        Else
            RichTextBoxInfo.Text &= "désactivés "
        End If

        TextBoxTitre.Hide()
        RichTextBoxContenu.Hide()
        ComboBoxCateg.Hide()
        CheckBoxCom.Hide()
        CheckBoxPing.Hide()
        ButtonPub.Hide()
        ButtonVisu.Hide()
        ButtonAnnul.Hide()

        TextBoxVisuTitre.Show()
        RichTextBoxVisuContenu.Show()
        GroupBoxInfo.Show()
        ButtonOk.Show()

    End Sub


    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        ' Returns to the edit layout and also hides ButtonOk, which only the preview shows.
        TextBoxTitre.Show()
        RichTextBoxContenu.Show()
        ComboBoxCateg.Show()
        CheckBoxCom.Show()
        CheckBoxPing.Show()
        ButtonPub.Show()
        ButtonVisu.Show()
        ButtonAnnul.Show()

        ButtonAnnul2.Hide()
        ButtonEdit.Hide()
        TextBoxVisuTitre.Hide()
        RichTextBoxVisuContenu.Hide()
        GroupBoxInfo.Hide()
        ButtonOk.Hide()

    End Sub

    Private Sub ButtonPub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPub.Click

        Dim titre As String = TextBoxTitre.Text
        Dim contenu As String = RichTextBoxContenu.Text
        Dim categ As String = ComboBoxCateg.Text
        Dim com As Boolean = CheckBoxCom.Checked
        Dim ping As Boolean = CheckBoxPing.Checked

        Dim resultat As Boolean = True

        ' An empty title is the only input that is rejected. An empty content or category is
        ' published as is.
        If titre.Length = 0 Then
            MessageBox.Show("Veulliez remplir le tire", "Edition de message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' When offline, resultat stays True, so only the file write decides the message shown.
        If accueil.noConnexion Then
            'On ne peut pas editer le post online
        Else
            ' The argument order here (ping before com) differs from ecrirePostFichier below (com
            ' before ping).
            resultat = xmlWord.editPostBlog(id, titre, contenu, categ, ping, com, dte)
        End If

        'Editer le post dans le fichier
        resultat = fonctions.ecrirePostFichier(accueil.blogId, id, titre, contenu, categ, com, ping, dte, aut, False) And resultat

        ' The list is refreshed whether or not either write succeeded.
        accueil.updateListMessageOff()

        ' The online edit, when online, and the local file write both decide which message is shown.
        If resultat Then
            MessageBox.Show("Modification effectuée avec succés", "Modification effectuée")
        Else
            MessageBox.Show("Erreur lors de la modification", "Erreur")
        End If

        ' The form closes after both the success and the error message, so unsaved edits are lost
        ' on failure.
        Me.Close()
    End Sub
End Class
