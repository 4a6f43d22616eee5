<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Chargement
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Chargement))
        Me.PictureBoxCharg = New System.Windows.Forms.PictureBox()
        Me.LabelCharg = New System.Windows.Forms.Label()
        CType(Me.PictureBoxCharg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBoxCharg
        '
        Me.PictureBoxCharg.ErrorImage = CType(resources.GetObject("PictureBoxCharg.ErrorImage"), System.Drawing.Image)
        Me.PictureBoxCharg.Image = Global.dormero.My.Resources.Resources.ajax_loader
        Me.PictureBoxCharg.InitialImage = CType(resources.GetObject("PictureBoxCharg.InitialImage"), System.Drawing.Image)
        Me.PictureBoxCharg.Location = New System.Drawing.Point(383, 232)
        Me.PictureBoxCharg.Name = "PictureBoxCharg"
        Me.PictureBoxCharg.Size = New System.Drawing.Size(238, 43)
        Me.PictureBoxCharg.TabIndex = 3
        Me.PictureBoxCharg.TabStop = False
        '
        'LabelCharg
        '
        Me.LabelCharg.AutoSize = True
        Me.LabelCharg.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCharg.Location = New System.Drawing.Point(274, 141)
        Me.LabelCharg.Name = "LabelCharg"
        Me.LabelCharg.Size = New System.Drawing.Size(460, 22)
        Me.LabelCharg.TabIndex = 2
        Me.LabelCharg.Text = "Chargement des informations - Veuillez patienter"
        '
        'Chargement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 515)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBoxCharg)
        Me.Controls.Add(Me.LabelCharg)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Chargement"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chargement"
        CType(Me.PictureBoxCharg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBoxCharg As System.Windows.Forms.PictureBox
    Friend WithEvents LabelCharg As System.Windows.Forms.Label
End Class
