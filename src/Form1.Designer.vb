<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TreeCommands = New System.Windows.Forms.TreeView()
        Me.LblEmbeds = New System.Windows.Forms.Label()
        Me.LblVideos = New System.Windows.Forms.Label()
        Me.FlowGifPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.SuspendLayout()
        '
        'TreeCommands
        '
        Me.TreeCommands.BackColor = System.Drawing.Color.PaleVioletRed
        Me.TreeCommands.ForeColor = System.Drawing.Color.Gold
        Me.TreeCommands.Location = New System.Drawing.Point(12, 12)
        Me.TreeCommands.Name = "TreeCommands"
        Me.TreeCommands.Size = New System.Drawing.Size(260, 450)
        Me.TreeCommands.TabIndex = 0
        '
        'LblEmbeds
        '
        Me.LblEmbeds.AutoSize = True
        Me.LblEmbeds.BackColor = System.Drawing.Color.Transparent
        Me.LblEmbeds.ForeColor = System.Drawing.SystemColors.Control
        Me.LblEmbeds.Location = New System.Drawing.Point(12, 467)
        Me.LblEmbeds.Name = "LblEmbeds"
        Me.LblEmbeds.Size = New System.Drawing.Size(70, 14)
        Me.LblEmbeds.TabIndex = 1
        Me.LblEmbeds.Text = "LblEmbeds"
        '
        'LblVideos
        '
        Me.LblVideos.AutoSize = True
        Me.LblVideos.BackColor = System.Drawing.Color.Transparent
        Me.LblVideos.ForeColor = System.Drawing.SystemColors.Control
        Me.LblVideos.Location = New System.Drawing.Point(12, 488)
        Me.LblVideos.Name = "LblVideos"
        Me.LblVideos.Size = New System.Drawing.Size(70, 14)
        Me.LblVideos.TabIndex = 2
        Me.LblVideos.Text = "LblVideos"
        '
        'FlowGifPanel
        '
        Me.FlowGifPanel.BackColor = System.Drawing.Color.Transparent
        Me.FlowGifPanel.Location = New System.Drawing.Point(278, 9)
        Me.FlowGifPanel.Name = "FlowGifPanel"
        Me.FlowGifPanel.Size = New System.Drawing.Size(0, 490)
        Me.FlowGifPanel.TabIndex = 3
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.BackgroundImage = My.Resources.Resources.Zero_Two_Desktop_01
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(284, 511)
        Me.Controls.Add(Me.FlowGifPanel)
        Me.Controls.Add(Me.LblVideos)
        Me.Controls.Add(Me.LblEmbeds)
        Me.Controls.Add(Me.TreeCommands)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Consolas", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "Form1"
        Me.Text = "VAPORBOT2020 GIF Tool"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TreeCommands As System.Windows.Forms.TreeView
    Friend WithEvents LblEmbeds As Label
    Friend WithEvents LblVideos As Label
    Friend WithEvents FlowGifPanel As FlowLayoutPanel
End Class
