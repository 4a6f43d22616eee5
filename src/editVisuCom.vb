''' <summary>
''' Shows one stored comment read-only and lets the user switch to an editor, preview the edited
''' text and publish it. addVisuForm must be called before the form is used, because it fills the
''' public fields that the edit and publish handlers read back. The button handlers mostly swap
''' which controls are visible, moving between the view, the editor and a preview. Publishing sends
''' the text online unless accueil.noConnexion is set, always writes it locally through
''' fonctions.ecrireComFichier, refreshes accueil's offline list and closes the form.
''' </summary>
Public Class editVisuCom
    Public comId As String
    Public postId As String
    Public contenu As New List(Of String)

    Public dte As DateTime
    Public auteur As String


    Public Sub addVisuForm(ByVal postid As String, ByVal comId As Integer, ByVal contenu As List(Of String), ByVal dte As DateTime, ByVal auteur As String)

        ' The Integer is kept as text and turned back with CInt when publishing, so 42 round-trips
        ' as "42".
        Me.comId = comId
        Me.postId = postid
        ' Keeps the caller's list itself, so ButtonEdit_Click later refills the editor from those
        ' same lines.
        Me.contenu = contenu
        Me.dte = dte
        Me.auteur = auteur

        RichTextBoxVisuContenu.Text = ""
        ' Every line, the last one included, gets vbCrLf, so {"a","b"} becomes "a", line break,
        ' "b", line break.
        For Each element In contenu
            RichTextBoxVisuContenu.Text &= element & vbCrLf
        Next
        ' The parts are not zero-padded, so day 5 of month 3 shows as 5/3 before the year.
        RichTextBoxInfo.Text = "Publié le " & Me.dte.Day & "/" & Me.dte.Month & "/" & Me.dte.Year & " par " & Me.auteur
    End Sub


    Private Sub ButtonAnnul2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnnul2.Click
        Me.Close()
    End Sub


    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        RichTextBoxContenu.Show()
        ButtonPub.Show()
        ButtonVisu.Show()
        ButtonAnnul.Show()

        ButtonAnnul2.Hide()
        ButtonEdit.Hide()
        RichTextBoxVisuContenu.Hide()
        GroupBoxInfo.Hide()

        RichTextBoxContenu.Text = ""
        For Each element In contenu
            RichTextBoxContenu.Text &= element & vbCrLf
        Next
    End Sub


    Private Sub ButtonVisu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonVisu.Click
        RichTextBoxVisuContenu.Text = RichTextBoxContenu.Text
        ' Uses the DateTime's default string form, which differs from the day/month/year text
        ' built in addVisuForm.
        RichTextBoxInfo.Text = "Publié " & dte & " par " & auteur
        RichTextBoxContenu.Hide()
        ButtonPub.Hide()
        ButtonVisu.Hide()
        ButtonAnnul.Hide()
        RichTextBoxVisuContenu.Show()
        GroupBoxInfo.Show()
        ButtonOk.Show()
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        RichTextBoxContenu.Show()
        ButtonPub.Show()
        ButtonVisu.Show()
        ButtonAnnul.Show()
        ButtonAnnul2.Hide()
        ButtonEdit.Hide()
        RichTextBoxVisuContenu.Hide()
        GroupBoxInfo.Hide()
        ButtonOk.Hide()
    End Sub

    Private Sub ButtonPub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPub.Click
        Dim commentaire As String = RichTextBoxContenu.Text
        Dim resultat As Boolean = True
        ' Empty text only warns and leaves the form open, with nothing saved.
        If commentaire.Length = 0 Then
            MessageBox.Show("Veulliez écrire quelque chose", "Edition de commentaire", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            If Not accueil.noConnexion Then 'si pas hors ligne
                ' When offline, resultat keeps its starting True, so the local save alone decides
                ' the message.
                resultat = xmlWord.editComBlog(CInt(comId), commentaire, auteur, dte)
            End If
            ' The online result, when online, and the local save both decide the message.
            resultat = fonctions.ecrireComFichier(CInt(postId), CInt(comId), commentaire, dte, auteur) And resultat

            accueil.updateListMessageOff()
            If resultat Then
                MessageBox.Show("Modification effectuée avec succés", "Modification effectuée")
            Else
                MessageBox.Show("Erreur lors de la modification", "Erreur")
            End If
            Me.Close()
        End If

    End Sub

    Private Sub ButtonAnnul_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAnnul.Click
        Me.Close()
    End Sub

End Class
