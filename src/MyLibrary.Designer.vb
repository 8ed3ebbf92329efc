<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyLibrary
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.MyLibrariesListBox = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.VideosInLibraryListBox = New System.Windows.Forms.ListBox
        Me.PlayVideoFromLibraryButton = New System.Windows.Forms.Button
        Me.NewLibraryButton = New System.Windows.Forms.Button
        Me.RemoveLibraryButton = New System.Windows.Forms.Button
        Me.AddVideoFromLibraryButton = New System.Windows.Forms.Button
        Me.RemoveVideoButton = New System.Windows.Forms.Button
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VideoDescTextbox = New System.Windows.Forms.TextBox
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "My Albums"
        '
        'MyLibrariesListBox
        '
        Me.MyLibrariesListBox.BackColor = System.Drawing.SystemColors.Info
        Me.MyLibrariesListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MyLibrariesListBox.ForeColor = System.Drawing.Color.Green
        Me.MyLibrariesListBox.FormattingEnabled = True
        Me.MyLibrariesListBox.Location = New System.Drawing.Point(14, 53)
        Me.MyLibrariesListBox.Name = "MyLibrariesListBox"
        Me.MyLibrariesListBox.Size = New System.Drawing.Size(254, 277)
        Me.MyLibrariesListBox.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(306, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Videos In Album"
        '
        'VideosInLibraryListBox
        '
        Me.VideosInLibraryListBox.BackColor = System.Drawing.SystemColors.Info
        Me.VideosInLibraryListBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VideosInLibraryListBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.VideosInLibraryListBox.FormattingEnabled = True
        Me.VideosInLibraryListBox.Location = New System.Drawing.Point(309, 53)
        Me.VideosInLibraryListBox.Name = "VideosInLibraryListBox"
        Me.VideosInLibraryListBox.Size = New System.Drawing.Size(366, 212)
        Me.VideosInLibraryListBox.TabIndex = 4
        '
        'PlayVideoFromLibraryButton
        '
        Me.PlayVideoFromLibraryButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PlayVideoFromLibraryButton.Location = New System.Drawing.Point(511, 271)
        Me.PlayVideoFromLibraryButton.Name = "PlayVideoFromLibraryButton"
        Me.PlayVideoFromLibraryButton.Size = New System.Drawing.Size(146, 23)
        Me.PlayVideoFromLibraryButton.TabIndex = 6
        Me.PlayVideoFromLibraryButton.Text = "Play Selected Video"
        Me.PlayVideoFromLibraryButton.UseVisualStyleBackColor = True
        '
        'NewLibraryButton
        '
        Me.NewLibraryButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewLibraryButton.Location = New System.Drawing.Point(12, 358)
        Me.NewLibraryButton.Name = "NewLibraryButton"
        Me.NewLibraryButton.Size = New System.Drawing.Size(121, 23)
        Me.NewLibraryButton.TabIndex = 7
        Me.NewLibraryButton.Text = "New Album"
        Me.NewLibraryButton.UseVisualStyleBackColor = True
        '
        'RemoveLibraryButton
        '
        Me.RemoveLibraryButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RemoveLibraryButton.Location = New System.Drawing.Point(147, 358)
        Me.RemoveLibraryButton.Name = "RemoveLibraryButton"
        Me.RemoveLibraryButton.Size = New System.Drawing.Size(121, 23)
        Me.RemoveLibraryButton.TabIndex = 8
        Me.RemoveLibraryButton.Text = "Remove Album"
        Me.RemoveLibraryButton.UseVisualStyleBackColor = True
        '
        'AddVideoFromLibraryButton
        '
        Me.AddVideoFromLibraryButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddVideoFromLibraryButton.Location = New System.Drawing.Point(14, 403)
        Me.AddVideoFromLibraryButton.Name = "AddVideoFromLibraryButton"
        Me.AddVideoFromLibraryButton.Size = New System.Drawing.Size(253, 23)
        Me.AddVideoFromLibraryButton.TabIndex = 9
        Me.AddVideoFromLibraryButton.Text = "Add Searched Videos to Album"
        Me.AddVideoFromLibraryButton.UseVisualStyleBackColor = True
        '
        'RemoveVideoButton
        '
        Me.RemoveVideoButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RemoveVideoButton.Location = New System.Drawing.Point(321, 271)
        Me.RemoveVideoButton.Name = "RemoveVideoButton"
        Me.RemoveVideoButton.Size = New System.Drawing.Size(146, 23)
        Me.RemoveVideoButton.TabIndex = 10
        Me.RemoveVideoButton.Text = "Remove Video"
        Me.RemoveVideoButton.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.MenuStrip1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(687, 24)
        Me.MenuStrip1.TabIndex = 11
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.FileToolStripMenuItem.Text = "Library File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'VideoDescTextbox
        '
        Me.VideoDescTextbox.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.VideoDescTextbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VideoDescTextbox.ForeColor = System.Drawing.Color.Blue
        Me.VideoDescTextbox.Location = New System.Drawing.Point(309, 300)
        Me.VideoDescTextbox.Multiline = True
        Me.VideoDescTextbox.Name = "VideoDescTextbox"
        Me.VideoDescTextbox.ReadOnly = True
        Me.VideoDescTextbox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.VideoDescTextbox.Size = New System.Drawing.Size(366, 153)
        Me.VideoDescTextbox.TabIndex = 12
        '
        'MyLibrary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ClientSize = New System.Drawing.Size(687, 465)
        Me.Controls.Add(Me.VideoDescTextbox)
        Me.Controls.Add(Me.RemoveVideoButton)
        Me.Controls.Add(Me.AddVideoFromLibraryButton)
        Me.Controls.Add(Me.RemoveLibraryButton)
        Me.Controls.Add(Me.NewLibraryButton)
        Me.Controls.Add(Me.PlayVideoFromLibraryButton)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.VideosInLibraryListBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MyLibrariesListBox)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "MyLibrary"
        Me.Text = "Video Library"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MyLibrariesListBox As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents VideosInLibraryListBox As System.Windows.Forms.ListBox
    Friend WithEvents PlayVideoFromLibraryButton As System.Windows.Forms.Button
    Friend WithEvents NewLibraryButton As System.Windows.Forms.Button
    Friend WithEvents RemoveLibraryButton As System.Windows.Forms.Button
    Friend WithEvents AddVideoFromLibraryButton As System.Windows.Forms.Button
    Friend WithEvents RemoveVideoButton As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VideoDescTextbox As System.Windows.Forms.TextBox
End Class
