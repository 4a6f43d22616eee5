<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class accueil
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelBlogs = New System.Windows.Forms.Label()
        Me.ListBoxBlog = New System.Windows.Forms.ListBox()
        Me.ButtonSupprimerBlog = New System.Windows.Forms.Button()
        Me.LabelNom = New System.Windows.Forms.Label()
        Me.TextBoxNom = New System.Windows.Forms.TextBox()
        Me.LabelAdresse = New System.Windows.Forms.Label()
        Me.TextBoxAdresse = New System.Windows.Forms.TextBox()
        Me.LabelLogin = New System.Windows.Forms.Label()
        Me.TextBoxLogin = New System.Windows.Forms.TextBox()
        Me.LabelPass = New System.Windows.Forms.Label()
        Me.TextBoxPass = New System.Windows.Forms.TextBox()
        Me.ButtonAjouterBlog = New System.Windows.Forms.Button()
        Me.PanelBlog = New System.Windows.Forms.Panel()
        Me.LabelTitre = New System.Windows.Forms.Label()
        Me.LabelMode = New System.Windows.Forms.Label()
        Me.ButtonSynchro = New System.Windows.Forms.Button()
        Me.LabelPosts = New System.Windows.Forms.Label()
        Me.ListBoxPost = New System.Windows.Forms.ListBox()
        Me.ButtonOuvrirPost = New System.Windows.Forms.Button()
        Me.ButtonSupprimerPost = New System.Windows.Forms.Button()
        Me.LabelComs = New System.Windows.Forms.Label()
        Me.ListBoxCom = New System.Windows.Forms.ListBox()
        Me.ButtonOuvrirCom = New System.Windows.Forms.Button()
        Me.ButtonSupprimerCom = New System.Windows.Forms.Button()
        Me.TextBoxCom = New System.Windows.Forms.TextBox()
        Me.ButtonCommenter = New System.Windows.Forms.Button()
        Me.LabelNouveau = New System.Windows.Forms.Label()
        Me.LabelTitrePost = New System.Windows.Forms.Label()
        Me.TextBoxTitre = New System.Windows.Forms.TextBox()
        Me.LabelContenu = New System.Windows.Forms.Label()
        Me.RichTextBoxContenu = New System.Windows.Forms.RichTextBox()
        Me.LabelCateg = New System.Windows.Forms.Label()
        Me.ComboBoxCateg = New System.Windows.Forms.ComboBox()
        Me.CheckBoxCom = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPing = New System.Windows.Forms.CheckBox()
        Me.ButtonPublier = New System.Windows.Forms.Button()
        Me.LabelCategs = New System.Windows.Forms.Label()
        Me.ListBoxCateg = New System.Windows.Forms.ListBox()
        Me.TextBoxCateg = New System.Windows.Forms.TextBox()
        Me.ButtonAjouterCateg = New System.Windows.Forms.Button()
        Me.ButtonSupprimerCateg = New System.Windows.Forms.Button()
        Me.PanelBlog.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelBlogs
        '
        Me.LabelBlogs.AutoSize = True
        Me.LabelBlogs.Location = New System.Drawing.Point(12, 9)
        Me.LabelBlogs.Name = "LabelBlogs"
        Me.LabelBlogs.TabIndex = 0
        Me.LabelBlogs.Text = "Blogs"
        '
        'ListBoxBlog
        '
        Me.ListBoxBlog.FormattingEnabled = True
        Me.ListBoxBlog.Location = New System.Drawing.Point(12, 28)
        Me.ListBoxBlog.Name = "ListBoxBlog"
        Me.ListBoxBlog.Size = New System.Drawing.Size(220, 121)
        Me.ListBoxBlog.TabIndex = 1
        '
        'ButtonSupprimerBlog
        '
        Me.ButtonSupprimerBlog.Location = New System.Drawing.Point(12, 155)
        Me.ButtonSupprimerBlog.Name = "ButtonSupprimerBlog"
        Me.ButtonSupprimerBlog.Size = New System.Drawing.Size(220, 23)
        Me.ButtonSupprimerBlog.TabIndex = 2
        Me.ButtonSupprimerBlog.Text = "Supprimer le blog"
        Me.ButtonSupprimerBlog.UseVisualStyleBackColor = True
        '
        'LabelNom
        '
        Me.LabelNom.AutoSize = True
        Me.LabelNom.Location = New System.Drawing.Point(12, 192)
        Me.LabelNom.Name = "LabelNom"
        Me.LabelNom.TabIndex = 3
        Me.LabelNom.Text = "Nom"
        '
        'TextBoxNom
        '
        Me.TextBoxNom.Location = New System.Drawing.Point(12, 208)
        Me.TextBoxNom.Name = "TextBoxNom"
        Me.TextBoxNom.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxNom.TabIndex = 4
        '
        'LabelAdresse
        '
        Me.LabelAdresse.AutoSize = True
        Me.LabelAdresse.Location = New System.Drawing.Point(12, 234)
        Me.LabelAdresse.Name = "LabelAdresse"
        Me.LabelAdresse.TabIndex = 5
        Me.LabelAdresse.Text = "Adresse XML-RPC"
        '
        'TextBoxAdresse
        '
        Me.TextBoxAdresse.Location = New System.Drawing.Point(12, 250)
        Me.TextBoxAdresse.Name = "TextBoxAdresse"
        Me.TextBoxAdresse.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxAdresse.TabIndex = 6
        '
        'LabelLogin
        '
        Me.LabelLogin.AutoSize = True
        Me.LabelLogin.Location = New System.Drawing.Point(12, 276)
        Me.LabelLogin.Name = "LabelLogin"
        Me.LabelLogin.TabIndex = 7
        Me.LabelLogin.Text = "Login"
        '
        'TextBoxLogin
        '
        Me.TextBoxLogin.Location = New System.Drawing.Point(12, 292)
        Me.TextBoxLogin.Name = "TextBoxLogin"
        Me.TextBoxLogin.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxLogin.TabIndex = 8
        '
        'LabelPass
        '
        Me.LabelPass.AutoSize = True
        Me.LabelPass.Location = New System.Drawing.Point(12, 318)
        Me.LabelPass.Name = "LabelPass"
        Me.LabelPass.TabIndex = 9
        Me.LabelPass.Text = "Mot de passe"
        '
        'TextBoxPass
        '
        Me.TextBoxPass.Location = New System.Drawing.Point(12, 334)
        Me.TextBoxPass.Name = "TextBoxPass"
        Me.TextBoxPass.Size = New System.Drawing.Size(220, 20)
        Me.TextBoxPass.TabIndex = 10
        Me.TextBoxPass.UseSystemPasswordChar = True
        '
        'ButtonAjouterBlog
        '
        Me.ButtonAjouterBlog.Location = New System.Drawing.Point(12, 362)
        Me.ButtonAjouterBlog.Name = "ButtonAjouterBlog"
        Me.ButtonAjouterBlog.Size = New System.Drawing.Size(220, 23)
        Me.ButtonAjouterBlog.TabIndex = 11
        Me.ButtonAjouterBlog.Text = "Ajouter le blog"
        Me.ButtonAjouterBlog.UseVisualStyleBackColor = True
        '
        'PanelBlog
        '
        Me.PanelBlog.Controls.Add(Me.LabelTitre)
        Me.PanelBlog.Controls.Add(Me.LabelMode)
        Me.PanelBlog.Controls.Add(Me.ButtonSynchro)
        Me.PanelBlog.Controls.Add(Me.LabelPosts)
        Me.PanelBlog.Controls.Add(Me.ListBoxPost)
        Me.PanelBlog.Controls.Add(Me.ButtonOuvrirPost)
        Me.PanelBlog.Controls.Add(Me.ButtonSupprimerPost)
        Me.PanelBlog.Controls.Add(Me.LabelComs)
        Me.PanelBlog.Controls.Add(Me.ListBoxCom)
        Me.PanelBlog.Controls.Add(Me.ButtonOuvrirCom)
        Me.PanelBlog.Controls.Add(Me.ButtonSupprimerCom)
        Me.PanelBlog.Controls.Add(Me.TextBoxCom)
        Me.PanelBlog.Controls.Add(Me.ButtonCommenter)
        Me.PanelBlog.Controls.Add(Me.LabelNouveau)
        Me.PanelBlog.Controls.Add(Me.LabelTitrePost)
        Me.PanelBlog.Controls.Add(Me.TextBoxTitre)
        Me.PanelBlog.Controls.Add(Me.LabelContenu)
        Me.PanelBlog.Controls.Add(Me.RichTextBoxContenu)
        Me.PanelBlog.Controls.Add(Me.LabelCateg)
        Me.PanelBlog.Controls.Add(Me.ComboBoxCateg)
        Me.PanelBlog.Controls.Add(Me.CheckBoxCom)
        Me.PanelBlog.Controls.Add(Me.CheckBoxPing)
        Me.PanelBlog.Controls.Add(Me.ButtonPublier)
        Me.PanelBlog.Controls.Add(Me.LabelCategs)
        Me.PanelBlog.Controls.Add(Me.ListBoxCateg)
        Me.PanelBlog.Controls.Add(Me.TextBoxCateg)
        Me.PanelBlog.Controls.Add(Me.ButtonAjouterCateg)
        Me.PanelBlog.Controls.Add(Me.ButtonSupprimerCateg)
        Me.PanelBlog.Enabled = False
        Me.PanelBlog.Location = New System.Drawing.Point(245, 0)
        Me.PanelBlog.Name = "PanelBlog"
        Me.PanelBlog.Size = New System.Drawing.Size(755, 600)
        Me.PanelBlog.TabIndex = 12
        '
        'LabelTitre
        '
        Me.LabelTitre.AutoSize = True
        Me.LabelTitre.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitre.Location = New System.Drawing.Point(0, 9)
        Me.LabelTitre.Name = "LabelTitre"
        Me.LabelTitre.TabIndex = 13
        '
        'LabelMode
        '
        Me.LabelMode.AutoSize = True
        Me.LabelMode.Location = New System.Drawing.Point(0, 34)
        Me.LabelMode.Name = "LabelMode"
        Me.LabelMode.TabIndex = 14
        '
        'ButtonSynchro
        '
        Me.ButtonSynchro.Enabled = False
        Me.ButtonSynchro.Location = New System.Drawing.Point(620, 9)
        Me.ButtonSynchro.Name = "ButtonSynchro"
        Me.ButtonSynchro.Size = New System.Drawing.Size(120, 23)
        Me.ButtonSynchro.TabIndex = 15
        Me.ButtonSynchro.Text = "Synchroniser"
        Me.ButtonSynchro.UseVisualStyleBackColor = True
        '
        'LabelPosts
        '
        Me.LabelPosts.AutoSize = True
        Me.LabelPosts.Location = New System.Drawing.Point(0, 60)
        Me.LabelPosts.Name = "LabelPosts"
        Me.LabelPosts.TabIndex = 16
        Me.LabelPosts.Text = "Messages"
        '
        'ListBoxPost
        '
        Me.ListBoxPost.FormattingEnabled = True
        Me.ListBoxPost.Location = New System.Drawing.Point(0, 76)
        Me.ListBoxPost.Name = "ListBoxPost"
        Me.ListBoxPost.Size = New System.Drawing.Size(360, 160)
        Me.ListBoxPost.TabIndex = 17
        '
        'ButtonOuvrirPost
        '
        Me.ButtonOuvrirPost.Location = New System.Drawing.Point(0, 240)
        Me.ButtonOuvrirPost.Name = "ButtonOuvrirPost"
        Me.ButtonOuvrirPost.Size = New System.Drawing.Size(175, 23)
        Me.ButtonOuvrirPost.TabIndex = 18
        Me.ButtonOuvrirPost.Text = "Ouvrir"
        Me.ButtonOuvrirPost.UseVisualStyleBackColor = True
        '
        'ButtonSupprimerPost
        '
        Me.ButtonSupprimerPost.Location = New System.Drawing.Point(185, 240)
        Me.ButtonSupprimerPost.Name = "ButtonSupprimerPost"
        Me.ButtonSupprimerPost.Size = New System.Drawing.Size(175, 23)
        Me.ButtonSupprimerPost.TabIndex = 19
        Me.ButtonSupprimerPost.Text = "Supprimer"
        Me.ButtonSupprimerPost.UseVisualStyleBackColor = True
        '
        'LabelComs
        '
        Me.LabelComs.AutoSize = True
        Me.LabelComs.Location = New System.Drawing.Point(380, 60)
        Me.LabelComs.Name = "LabelComs"
        Me.LabelComs.TabIndex = 20
        Me.LabelComs.Text = "Commentaires"
        '
        'ListBoxCom
        '
        Me.ListBoxCom.FormattingEnabled = True
        Me.ListBoxCom.Location = New System.Drawing.Point(380, 76)
        Me.ListBoxCom.Name = "ListBoxCom"
        Me.ListBoxCom.Size = New System.Drawing.Size(360, 160)
        Me.ListBoxCom.TabIndex = 21
        '
        'ButtonOuvrirCom
        '
        Me.ButtonOuvrirCom.Location = New System.Drawing.Point(380, 240)
        Me.ButtonOuvrirCom.Name = "ButtonOuvrirCom"
        Me.ButtonOuvrirCom.Size = New System.Drawing.Size(175, 23)
        Me.ButtonOuvrirCom.TabIndex = 22
        Me.ButtonOuvrirCom.Text = "Ouvrir"
        Me.ButtonOuvrirCom.UseVisualStyleBackColor = True
        '
        'ButtonSupprimerCom
        '
        Me.ButtonSupprimerCom.Location = New System.Drawing.Point(565, 240)
        Me.ButtonSupprimerCom.Name = "ButtonSupprimerCom"
        Me.ButtonSupprimerCom.Size = New System.Drawing.Size(175, 23)
        Me.ButtonSupprimerCom.TabIndex = 23
        Me.ButtonSupprimerCom.Text = "Supprimer"
        Me.ButtonSupprimerCom.UseVisualStyleBackColor = True
        '
        'TextBoxCom
        '
        Me.TextBoxCom.Location = New System.Drawing.Point(380, 272)
        Me.TextBoxCom.Multiline = True
        Me.TextBoxCom.Name = "TextBoxCom"
        Me.TextBoxCom.Size = New System.Drawing.Size(360, 60)
        Me.TextBoxCom.TabIndex = 24
        '
        'ButtonCommenter
        '
        Me.ButtonCommenter.Location = New System.Drawing.Point(380, 338)
        Me.ButtonCommenter.Name = "ButtonCommenter"
        Me.ButtonCommenter.Size = New System.Drawing.Size(360, 23)
        Me.ButtonCommenter.TabIndex = 25
        Me.ButtonCommenter.Text = "Commenter"
        Me.ButtonCommenter.UseVisualStyleBackColor = True
        '
        'LabelNouveau
        '
        Me.LabelNouveau.AutoSize = True
        Me.LabelNouveau.Location = New System.Drawing.Point(0, 276)
        Me.LabelNouveau.Name = "LabelNouveau"
        Me.LabelNouveau.TabIndex = 26
        Me.LabelNouveau.Text = "Nouveau message"
        '
        'LabelTitrePost
        '
        Me.LabelTitrePost.AutoSize = True
        Me.LabelTitrePost.Location = New System.Drawing.Point(0, 296)
        Me.LabelTitrePost.Name = "LabelTitrePost"
        Me.LabelTitrePost.TabIndex = 27
        Me.LabelTitrePost.Text = "Titre"
        '
        'TextBoxTitre
        '
        Me.TextBoxTitre.Location = New System.Drawing.Point(0, 312)
        Me.TextBoxTitre.Name = "TextBoxTitre"
        Me.TextBoxTitre.Size = New System.Drawing.Size(360, 20)
        Me.TextBoxTitre.TabIndex = 28
        '
        'LabelContenu
        '
        Me.LabelContenu.AutoSize = True
        Me.LabelContenu.Location = New System.Drawing.Point(0, 338)
        Me.LabelContenu.Name = "LabelContenu"
        Me.LabelContenu.TabIndex = 29
        Me.LabelContenu.Text = "Contenu"
        '
        'RichTextBoxContenu
        '
        Me.RichTextBoxContenu.Location = New System.Drawing.Point(0, 354)
        Me.RichTextBoxContenu.Name = "RichTextBoxContenu"
        Me.RichTextBoxContenu.Size = New System.Drawing.Size(360, 150)
        Me.RichTextBoxContenu.TabIndex = 30
        Me.RichTextBoxContenu.Text = ""
        '
        'LabelCateg
        '
        Me.LabelCateg.AutoSize = True
        Me.LabelCateg.Location = New System.Drawing.Point(0, 512)
        Me.LabelCateg.Name = "LabelCateg"
        Me.LabelCateg.TabIndex = 31
        Me.LabelCateg.Text = "Catégorie"
        '
        'ComboBoxCateg
        '
        Me.ComboBoxCateg.FormattingEnabled = True
        Me.ComboBoxCateg.Location = New System.Drawing.Point(0, 528)
        Me.ComboBoxCateg.Name = "ComboBoxCateg"
        Me.ComboBoxCateg.Size = New System.Drawing.Size(175, 21)
        Me.ComboBoxCateg.TabIndex = 32
        '
        'CheckBoxCom
        '
        Me.CheckBoxCom.AutoSize = True
        Me.CheckBoxCom.Checked = True
        Me.CheckBoxCom.Location = New System.Drawing.Point(185, 512)
        Me.CheckBoxCom.Name = "CheckBoxCom"
        Me.CheckBoxCom.TabIndex = 33
        Me.CheckBoxCom.Text = "Autoriser les commentaires"
        Me.CheckBoxCom.UseVisualStyleBackColor = True
        '
        'CheckBoxPing
        '
        Me.CheckBoxPing.AutoSize = True
        Me.CheckBoxPing.Location = New System.Drawing.Point(185, 535)
        Me.CheckBoxPing.Name = "CheckBoxPing"
        Me.CheckBoxPing.TabIndex = 34
        Me.CheckBoxPing.Text = "Autoriser les ping"
        Me.CheckBoxPing.UseVisualStyleBackColor = True
        '
        'ButtonPublier
        '
        Me.ButtonPublier.Location = New System.Drawing.Point(0, 560)
        Me.ButtonPublier.Name = "ButtonPublier"
        Me.ButtonPublier.Size = New System.Drawing.Size(360, 23)
        Me.ButtonPublier.TabIndex = 35
        Me.ButtonPublier.Text = "Publier"
        Me.ButtonPublier.UseVisualStyleBackColor = True
        '
        'LabelCategs
        '
        Me.LabelCategs.AutoSize = True
        Me.LabelCategs.Location = New System.Drawing.Point(380, 376)
        Me.LabelCategs.Name = "LabelCategs"
        Me.LabelCategs.TabIndex = 36
        Me.LabelCategs.Text = "Catégories"
        '
        'ListBoxCateg
        '
        Me.ListBoxCateg.FormattingEnabled = True
        Me.ListBoxCateg.Location = New System.Drawing.Point(380, 392)
        Me.ListBoxCateg.Name = "ListBoxCateg"
        Me.ListBoxCateg.Size = New System.Drawing.Size(360, 121)
        Me.ListBoxCateg.TabIndex = 37
        '
        'TextBoxCateg
        '
        Me.TextBoxCateg.Location = New System.Drawing.Point(380, 528)
        Me.TextBoxCateg.Name = "TextBoxCateg"
        Me.TextBoxCateg.Size = New System.Drawing.Size(175, 20)
        Me.TextBoxCateg.TabIndex = 38
        '
        'ButtonAjouterCateg
        '
        Me.ButtonAjouterCateg.Location = New System.Drawing.Point(565, 527)
        Me.ButtonAjouterCateg.Name = "ButtonAjouterCateg"
        Me.ButtonAjouterCateg.Size = New System.Drawing.Size(85, 23)
        Me.ButtonAjouterCateg.TabIndex = 39
        Me.ButtonAjouterCateg.Text = "Ajouter"
        Me.ButtonAjouterCateg.UseVisualStyleBackColor = True
        '
        'ButtonSupprimerCateg
        '
        Me.ButtonSupprimerCateg.Location = New System.Drawing.Point(655, 527)
        Me.ButtonSupprimerCateg.Name = "ButtonSupprimerCateg"
        Me.ButtonSupprimerCateg.Size = New System.Drawing.Size(85, 23)
        Me.ButtonSupprimerCateg.TabIndex = 40
        Me.ButtonSupprimerCateg.Text = "Supprimer"
        Me.ButtonSupprimerCateg.UseVisualStyleBackColor = True
        '
        'accueil
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.Controls.Add(Me.PanelBlog)
        Me.Controls.Add(Me.ButtonAjouterBlog)
        Me.Controls.Add(Me.TextBoxPass)
        Me.Controls.Add(Me.LabelPass)
        Me.Controls.Add(Me.TextBoxLogin)
        Me.Controls.Add(Me.LabelLogin)
        Me.Controls.Add(Me.TextBoxAdresse)
        Me.Controls.Add(Me.LabelAdresse)
        Me.Controls.Add(Me.TextBoxNom)
        Me.Controls.Add(Me.LabelNom)
        Me.Controls.Add(Me.ButtonSupprimerBlog)
        Me.Controls.Add(Me.ListBoxBlog)
        Me.Controls.Add(Me.LabelBlogs)
        Me.Name = "accueil"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Blog nomade"
        Me.PanelBlog.ResumeLayout(False)
        Me.PanelBlog.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelBlogs As System.Windows.Forms.Label
    Friend WithEvents ListBoxBlog As System.Windows.Forms.ListBox
    Friend WithEvents ButtonSupprimerBlog As System.Windows.Forms.Button
    Friend WithEvents LabelNom As System.Windows.Forms.Label
    Friend WithEvents TextBoxNom As System.Windows.Forms.TextBox
    Friend WithEvents LabelAdresse As System.Windows.Forms.Label
    Friend WithEvents TextBoxAdresse As System.Windows.Forms.TextBox
    Friend WithEvents LabelLogin As System.Windows.Forms.Label
    Friend WithEvents TextBoxLogin As System.Windows.Forms.TextBox
    Friend WithEvents LabelPass As System.Windows.Forms.Label
    Friend WithEvents TextBoxPass As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAjouterBlog As System.Windows.Forms.Button
    Friend WithEvents PanelBlog As System.Windows.Forms.Panel
    Friend WithEvents LabelTitre As System.Windows.Forms.Label
    Friend WithEvents LabelMode As System.Windows.Forms.Label
    Friend WithEvents ButtonSynchro As System.Windows.Forms.Button
    Friend WithEvents LabelPosts As System.Windows.Forms.Label
    Friend WithEvents ListBoxPost As System.Windows.Forms.ListBox
    Friend WithEvents ButtonOuvrirPost As System.Windows.Forms.Button
    Friend WithEvents ButtonSupprimerPost As System.Windows.Forms.Button
    Friend WithEvents LabelComs As System.Windows.Forms.Label
    Friend WithEvents ListBoxCom As System.Windows.Forms.ListBox
    Friend WithEvents ButtonOuvrirCom As System.Windows.Forms.Button
    Friend WithEvents ButtonSupprimerCom As System.Windows.Forms.Button
    Friend WithEvents TextBoxCom As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCommenter As System.Windows.Forms.Button
    Friend WithEvents LabelNouveau As System.Windows.Forms.Label
    Friend WithEvents LabelTitrePost As System.Windows.Forms.Label
    Friend WithEvents TextBoxTitre As System.Windows.Forms.TextBox
    Friend WithEvents LabelContenu As System.Windows.Forms.Label
    Friend WithEvents RichTextBoxContenu As System.Windows.Forms.RichTextBox
    Friend WithEvents LabelCateg As System.Windows.Forms.Label
    Friend WithEvents ComboBoxCateg As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxCom As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPing As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonPublier As System.Windows.Forms.Button
    Friend WithEvents LabelCategs As System.Windows.Forms.Label
    Friend WithEvents ListBoxCateg As System.Windows.Forms.ListBox
    Friend WithEvents TextBoxCateg As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAjouterCateg As System.Windows.Forms.Button
    Friend WithEvents ButtonSupprimerCateg As System.Windows.Forms.Button
End Class
