<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class editVisuPost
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
        Me.CheckBoxCom = New System.Windows.Forms.CheckBox
        Me.ButtonVisu = New System.Windows.Forms.Button
        Me.ButtonAnnul = New System.Windows.Forms.Button
        Me.ButtonPub = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.ComboBoxCateg = New System.Windows.Forms.ComboBox
        Me.LabelContenu = New System.Windows.Forms.Label
        Me.LabelTitre = New System.Windows.Forms.Label
        Me.RichTextBoxContenu = New System.Windows.Forms.RichTextBox
        Me.TextBoxTitre = New System.Windows.Forms.TextBox
        Me.ButtonEdit = New System.Windows.Forms.Button
        Me.ButtonAnnul2 = New System.Windows.Forms.Button
        Me.TextBoxVisuTitre = New System.Windows.Forms.TextBox
        Me.RichTextBoxVisuContenu = New System.Windows.Forms.RichTextBox
        Me.GroupBoxInfo = New System.Windows.Forms.GroupBox
        Me.RichTextBoxInfo = New System.Windows.Forms.RichTextBox
        Me.CheckBoxPing = New System.Windows.Forms.CheckBox
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.GroupBoxInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckBoxCom
        '
        Me.CheckBoxCom.AutoSize = True
        Me.CheckBoxCom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxCom.Location = New System.Drawing.Point(407, 312)
        Me.CheckBoxCom.Name = "CheckBoxCom"
        Me.CheckBoxCom.Size = New System.Drawing.Size(151, 17)
        Me.CheckBoxCom.TabIndex = 20
        Me.CheckBoxCom.Text = "Autoriser les commentaires"
        Me.CheckBoxCom.UseVisualStyleBackColor = True
        Me.CheckBoxCom.Visible = False
        '
        'ButtonVisu
        '
        Me.ButtonVisu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonVisu.Location = New System.Drawing.Point(553, 416)
        Me.ButtonVisu.Name = "ButtonVisu"
        Me.ButtonVisu.Size = New System.Drawing.Size(135, 37)
        Me.ButtonVisu.TabIndex = 19
        Me.ButtonVisu.Text = "Visualiser"
        Me.ButtonVisu.UseVisualStyleBackColor = True
        Me.ButtonVisu.Visible = False
        '
        'ButtonAnnul
        '
        Me.ButtonAnnul.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAnnul.Location = New System.Drawing.Point(378, 416)
        Me.ButtonAnnul.Name = "ButtonAnnul"
        Me.ButtonAnnul.Size = New System.Drawing.Size(135, 37)
        Me.ButtonAnnul.TabIndex = 18
        Me.ButtonAnnul.Text = "Annuler"
        Me.ButtonAnnul.UseVisualStyleBackColor = True
        Me.ButtonAnnul.Visible = False
        '
        'ButtonPub
        '
        Me.ButtonPub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPub.Location = New System.Drawing.Point(202, 416)
        Me.ButtonPub.Name = "ButtonPub"
        Me.ButtonPub.Size = New System.Drawing.Size(135, 37)
        Me.ButtonPub.TabIndex = 17
        Me.ButtonPub.Text = "Modifier"
        Me.ButtonPub.UseVisualStyleBackColor = True
        Me.ButtonPub.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(55, 310)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Catégorie"
        Me.Label3.Visible = False
        '
        'ComboBoxCateg
        '
        Me.ComboBoxCateg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBoxCateg.FormattingEnabled = True
        Me.ComboBoxCateg.Location = New System.Drawing.Point(59, 332)
        Me.ComboBoxCateg.Name = "ComboBoxCateg"
        Me.ComboBoxCateg.Size = New System.Drawing.Size(195, 21)
        Me.ComboBoxCateg.TabIndex = 15
        Me.ComboBoxCateg.Visible = False
        '
        'LabelContenu
        '
        Me.LabelContenu.AutoSize = True
        Me.LabelContenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelContenu.Location = New System.Drawing.Point(55, 68)
        Me.LabelContenu.Name = "LabelContenu"
        Me.LabelContenu.Size = New System.Drawing.Size(47, 13)
        Me.LabelContenu.TabIndex = 14
        Me.LabelContenu.Text = "Contenu"
        '
        'LabelTitre
        '
        Me.LabelTitre.AutoSize = True
        Me.LabelTitre.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitre.Location = New System.Drawing.Point(55, 19)
        Me.LabelTitre.Name = "LabelTitre"
        Me.LabelTitre.Size = New System.Drawing.Size(28, 13)
        Me.LabelTitre.TabIndex = 13
        Me.LabelTitre.Text = "Titre"
        '
        'RichTextBoxContenu
        '
        Me.RichTextBoxContenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxContenu.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RichTextBoxContenu.Location = New System.Drawing.Point(59, 88)
        Me.RichTextBoxContenu.Name = "RichTextBoxContenu"
        Me.RichTextBoxContenu.Size = New System.Drawing.Size(785, 199)
        Me.RichTextBoxContenu.TabIndex = 12
        Me.RichTextBoxContenu.Text = ""
        Me.RichTextBoxContenu.Visible = False
        '
        'TextBoxTitre
        '
        Me.TextBoxTitre.Location = New System.Drawing.Point(58, 38)
        Me.TextBoxTitre.Name = "TextBoxTitre"
        Me.TextBoxTitre.Size = New System.Drawing.Size(787, 20)
        Me.TextBoxTitre.TabIndex = 11
        Me.TextBoxTitre.Visible = False
        '
        'ButtonEdit
        '
        Me.ButtonEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEdit.Location = New System.Drawing.Point(302, 416)
        Me.ButtonEdit.Name = "ButtonEdit"
        Me.ButtonEdit.Size = New System.Drawing.Size(135, 37)
        Me.ButtonEdit.TabIndex = 22
        Me.ButtonEdit.Text = "Editer"
        Me.ButtonEdit.UseVisualStyleBackColor = True
        '
        'ButtonAnnul2
        '
        Me.ButtonAnnul2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAnnul2.Location = New System.Drawing.Point(474, 416)
        Me.ButtonAnnul2.Name = "ButtonAnnul2"
        Me.ButtonAnnul2.Size = New System.Drawing.Size(135, 37)
        Me.ButtonAnnul2.TabIndex = 23
        Me.ButtonAnnul2.Text = "Annuler"
        Me.ButtonAnnul2.UseVisualStyleBackColor = True
        '
        'TextBoxVisuTitre
        '
        Me.TextBoxVisuTitre.Location = New System.Drawing.Point(59, 39)
        Me.TextBoxVisuTitre.Name = "TextBoxVisuTitre"
        Me.TextBoxVisuTitre.ReadOnly = True
        Me.TextBoxVisuTitre.Size = New System.Drawing.Size(785, 20)
        Me.TextBoxVisuTitre.TabIndex = 25
        '
        'RichTextBoxVisuContenu
        '
        Me.RichTextBoxVisuContenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxVisuContenu.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RichTextBoxVisuContenu.Location = New System.Drawing.Point(58, 88)
        Me.RichTextBoxVisuContenu.Name = "RichTextBoxVisuContenu"
        Me.RichTextBoxVisuContenu.ReadOnly = True
        Me.RichTextBoxVisuContenu.Size = New System.Drawing.Size(785, 199)
        Me.RichTextBoxVisuContenu.TabIndex = 26
        Me.RichTextBoxVisuContenu.Text = ""
        '
        'GroupBoxInfo
        '
        Me.GroupBoxInfo.Controls.Add(Me.RichTextBoxInfo)
        Me.GroupBoxInfo.Location = New System.Drawing.Point(58, 306)
        Me.GroupBoxInfo.Name = "GroupBoxInfo"
        Me.GroupBoxInfo.Size = New System.Drawing.Size(785, 68)
        Me.GroupBoxInfo.TabIndex = 27
        Me.GroupBoxInfo.TabStop = False
        Me.GroupBoxInfo.Text = "Informations"
        '
        'RichTextBoxInfo
        '
        Me.RichTextBoxInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RichTextBoxInfo.Location = New System.Drawing.Point(16, 23)
        Me.RichTextBoxInfo.Name = "RichTextBoxInfo"
        Me.RichTextBoxInfo.ReadOnly = True
        Me.RichTextBoxInfo.Size = New System.Drawing.Size(756, 36)
        Me.RichTextBoxInfo.TabIndex = 28
        Me.RichTextBoxInfo.Text = ""
        '
        'CheckBoxPing
        '
        Me.CheckBoxPing.AutoSize = True
        Me.CheckBoxPing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxPing.Location = New System.Drawing.Point(407, 357)
        Me.CheckBoxPing.Name = "CheckBoxPing"
        Me.CheckBoxPing.Size = New System.Drawing.Size(106, 17)
        Me.CheckBoxPing.TabIndex = 21
        Me.CheckBoxPing.Text = "Autoriser les ping"
        Me.CheckBoxPing.UseVisualStyleBackColor = True
        Me.CheckBoxPing.Visible = False
        '
        'ButtonOk
        '
        Me.ButtonOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOk.Location = New System.Drawing.Point(383, 402)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(135, 37)
        Me.ButtonOk.TabIndex = 28
        Me.ButtonOk.Text = "Ok"
        Me.ButtonOk.UseVisualStyleBackColor = True
        Me.ButtonOk.Visible = False
        '
        'editVisuPost
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 473)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.CheckBoxPing)
        Me.Controls.Add(Me.GroupBoxInfo)
        Me.Controls.Add(Me.RichTextBoxVisuContenu)
        Me.Controls.Add(Me.TextBoxVisuTitre)
        Me.Controls.Add(Me.ButtonAnnul2)
        Me.Controls.Add(Me.ButtonEdit)
        Me.Controls.Add(Me.CheckBoxCom)
        Me.Controls.Add(Me.ButtonVisu)
        Me.Controls.Add(Me.ButtonAnnul)
        Me.Controls.Add(Me.ButtonPub)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBoxCateg)
        Me.Controls.Add(Me.LabelContenu)
        Me.Controls.Add(Me.LabelTitre)
        Me.Controls.Add(Me.RichTextBoxContenu)
        Me.Controls.Add(Me.TextBoxTitre)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "editVisuPost"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualisation & Edition de Messages"
        Me.GroupBoxInfo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBoxCom As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonVisu As System.Windows.Forms.Button
    Friend WithEvents ButtonAnnul As System.Windows.Forms.Button
    Friend WithEvents ButtonPub As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxCateg As System.Windows.Forms.ComboBox
    Friend WithEvents LabelContenu As System.Windows.Forms.Label
    Friend WithEvents LabelTitre As System.Windows.Forms.Label
    Friend WithEvents RichTextBoxContenu As System.Windows.Forms.RichTextBox
    Friend WithEvents TextBoxTitre As System.Windows.Forms.TextBox
    Friend WithEvents ButtonEdit As System.Windows.Forms.Button
    Friend WithEvents ButtonAnnul2 As System.Windows.Forms.Button
    Friend WithEvents TextBoxVisuTitre As System.Windows.Forms.TextBox
    Friend WithEvents RichTextBoxVisuContenu As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBoxInfo As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBoxInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents CheckBoxPing As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
End Class
