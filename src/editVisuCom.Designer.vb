<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class editVisuCom
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.GroupBoxInfo = New System.Windows.Forms.GroupBox()
        Me.RichTextBoxInfo = New System.Windows.Forms.RichTextBox()
        Me.RichTextBoxVisuContenu = New System.Windows.Forms.RichTextBox()
        Me.ButtonAnnul2 = New System.Windows.Forms.Button()
        Me.ButtonEdit = New System.Windows.Forms.Button()
        Me.ButtonPub = New System.Windows.Forms.Button()
        Me.LabelContenu = New System.Windows.Forms.Label()
        Me.ButtonVisu = New System.Windows.Forms.Button()
        Me.RichTextBoxContenu = New System.Windows.Forms.RichTextBox()
        Me.ButtonAnnul = New System.Windows.Forms.Button()
        Me.GroupBoxInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOk
        '
        Me.ButtonOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOk.Location = New System.Drawing.Point(382, 365)
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.Size = New System.Drawing.Size(135, 37)
        Me.ButtonOk.TabIndex = 38
        Me.ButtonOk.Text = "Ok"
        Me.ButtonOk.UseVisualStyleBackColor = True
        Me.ButtonOk.Visible = False
        '
        'GroupBoxInfo
        '
        Me.GroupBoxInfo.Controls.Add(Me.RichTextBoxInfo)
        Me.GroupBoxInfo.Location = New System.Drawing.Point(58, 255)
        Me.GroupBoxInfo.Name = "GroupBoxInfo"
        Me.GroupBoxInfo.Size = New System.Drawing.Size(785, 68)
        Me.GroupBoxInfo.TabIndex = 37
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
        'RichTextBoxVisuContenu
        '
        Me.RichTextBoxVisuContenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxVisuContenu.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RichTextBoxVisuContenu.Location = New System.Drawing.Point(60, 37)
        Me.RichTextBoxVisuContenu.Name = "RichTextBoxVisuContenu"
        Me.RichTextBoxVisuContenu.ReadOnly = True
        Me.RichTextBoxVisuContenu.Size = New System.Drawing.Size(785, 199)
        Me.RichTextBoxVisuContenu.TabIndex = 36
        Me.RichTextBoxVisuContenu.Text = ""
        '
        'ButtonAnnul2
        '
        Me.ButtonAnnul2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAnnul2.Location = New System.Drawing.Point(474, 365)
        Me.ButtonAnnul2.Name = "ButtonAnnul2"
        Me.ButtonAnnul2.Size = New System.Drawing.Size(135, 37)
        Me.ButtonAnnul2.TabIndex = 34
        Me.ButtonAnnul2.Text = "Annuler"
        Me.ButtonAnnul2.UseVisualStyleBackColor = True
        '
        'ButtonEdit
        '
        Me.ButtonEdit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonEdit.Location = New System.Drawing.Point(302, 365)
        Me.ButtonEdit.Name = "ButtonEdit"
        Me.ButtonEdit.Size = New System.Drawing.Size(135, 37)
        Me.ButtonEdit.TabIndex = 33
        Me.ButtonEdit.Text = "Editer"
        Me.ButtonEdit.UseVisualStyleBackColor = True
        '
        'ButtonPub
        '
        Me.ButtonPub.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonPub.Location = New System.Drawing.Point(202, 365)
        Me.ButtonPub.Name = "ButtonPub"
        Me.ButtonPub.Size = New System.Drawing.Size(135, 37)
        Me.ButtonPub.TabIndex = 31
        Me.ButtonPub.Text = "Modifier"
        Me.ButtonPub.UseVisualStyleBackColor = True
        Me.ButtonPub.Visible = False
        '
        'LabelContenu
        '
        Me.LabelContenu.AutoSize = True
        Me.LabelContenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelContenu.Location = New System.Drawing.Point(55, 17)
        Me.LabelContenu.Name = "LabelContenu"
        Me.LabelContenu.Size = New System.Drawing.Size(47, 13)
        Me.LabelContenu.TabIndex = 30
        Me.LabelContenu.Text = "Contenu"
        '
        'ButtonVisu
        '
        Me.ButtonVisu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonVisu.Location = New System.Drawing.Point(553, 365)
        Me.ButtonVisu.Name = "ButtonVisu"
        Me.ButtonVisu.Size = New System.Drawing.Size(135, 37)
        Me.ButtonVisu.TabIndex = 32
        Me.ButtonVisu.Text = "Visualiser"
        Me.ButtonVisu.UseVisualStyleBackColor = True
        Me.ButtonVisu.Visible = False
        '
        'RichTextBoxContenu
        '
        Me.RichTextBoxContenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RichTextBoxContenu.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.RichTextBoxContenu.Location = New System.Drawing.Point(61, 37)
        Me.RichTextBoxContenu.Name = "RichTextBoxContenu"
        Me.RichTextBoxContenu.Size = New System.Drawing.Size(785, 199)
        Me.RichTextBoxContenu.TabIndex = 39
        Me.RichTextBoxContenu.Text = ""
        Me.RichTextBoxContenu.Visible = False
        '
        'ButtonAnnul
        '
        Me.ButtonAnnul.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAnnul.Location = New System.Drawing.Point(383, 364)
        Me.ButtonAnnul.Name = "ButtonAnnul"
        Me.ButtonAnnul.Size = New System.Drawing.Size(135, 37)
        Me.ButtonAnnul.TabIndex = 40
        Me.ButtonAnnul.Text = "Annuler"
        Me.ButtonAnnul.UseVisualStyleBackColor = True
        Me.ButtonAnnul.Visible = False
        '
        'editVisuCom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 429)
        Me.Controls.Add(Me.ButtonAnnul)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.GroupBoxInfo)
        Me.Controls.Add(Me.RichTextBoxVisuContenu)
        Me.Controls.Add(Me.ButtonAnnul2)
        Me.Controls.Add(Me.ButtonEdit)
        Me.Controls.Add(Me.ButtonPub)
        Me.Controls.Add(Me.LabelContenu)
        Me.Controls.Add(Me.ButtonVisu)
        Me.Controls.Add(Me.RichTextBoxContenu)
        Me.Name = "editVisuCom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualisation & Edition de Commentaires"
        Me.GroupBoxInfo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents GroupBoxInfo As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBoxInfo As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBoxVisuContenu As System.Windows.Forms.RichTextBox
    Friend WithEvents ButtonAnnul2 As System.Windows.Forms.Button
    Friend WithEvents ButtonEdit As System.Windows.Forms.Button
    Friend WithEvents ButtonPub As System.Windows.Forms.Button
    Friend WithEvents LabelContenu As System.Windows.Forms.Label
    Friend WithEvents ButtonVisu As System.Windows.Forms.Button
    Friend WithEvents RichTextBoxContenu As System.Windows.Forms.RichTextBox
    Friend WithEvents ButtonAnnul As System.Windows.Forms.Button
End Class
