<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConverter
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConverter))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.VisitSymeLixOfficialWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VisitJalroBexOfficialWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvAudio = New System.Windows.Forms.ListView()
        Me.chFileName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chLength = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmsAudio = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnAddAud = New System.Windows.Forms.ToolStripButton()
        Me.btnDelAud = New System.Windows.Forms.ToolStripButton()
        Me.btnRemove = New System.Windows.Forms.ToolStripButton()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.ConvertGenerateConfigFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenerateConfigFileOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.cmsAudio.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewProjectToolStripMenuItem, Me.ToolStripSeparator1, Me.SaveProjectToolStripMenuItem, Me.ToolStripSeparator2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewProjectToolStripMenuItem
        '
        Me.NewProjectToolStripMenuItem.Image = CType(resources.GetObject("NewProjectToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewProjectToolStripMenuItem.Name = "NewProjectToolStripMenuItem"
        Me.NewProjectToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.NewProjectToolStripMenuItem.Text = "New"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(149, 6)
        '
        'SaveProjectToolStripMenuItem
        '
        Me.SaveProjectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConvertGenerateConfigFileToolStripMenuItem, Me.GenerateConfigFileOnlyToolStripMenuItem})
        Me.SaveProjectToolStripMenuItem.Image = CType(resources.GetObject("SaveProjectToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveProjectToolStripMenuItem.Name = "SaveProjectToolStripMenuItem"
        Me.SaveProjectToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveProjectToolStripMenuItem.Text = "Save"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(149, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.ToolStripSeparator3, Me.VisitSymeLixOfficialWebsiteToolStripMenuItem, Me.VisitJalroBexOfficialWebsiteToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = CType(resources.GetObject("AboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(301, 22)
        Me.AboutToolStripMenuItem.Text = "About Voice Navigation Tool"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(298, 6)
        '
        'VisitSymeLixOfficialWebsiteToolStripMenuItem
        '
        Me.VisitSymeLixOfficialWebsiteToolStripMenuItem.Image = CType(resources.GetObject("VisitSymeLixOfficialWebsiteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VisitSymeLixOfficialWebsiteToolStripMenuItem.Name = "VisitSymeLixOfficialWebsiteToolStripMenuItem"
        Me.VisitSymeLixOfficialWebsiteToolStripMenuItem.Size = New System.Drawing.Size(301, 22)
        Me.VisitSymeLixOfficialWebsiteToolStripMenuItem.Text = "Visit I'm Not MentaL Official Website"
        '
        'VisitJalroBexOfficialWebsiteToolStripMenuItem
        '
        Me.VisitJalroBexOfficialWebsiteToolStripMenuItem.Image = CType(resources.GetObject("VisitJalroBexOfficialWebsiteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VisitJalroBexOfficialWebsiteToolStripMenuItem.Name = "VisitJalroBexOfficialWebsiteToolStripMenuItem"
        Me.VisitJalroBexOfficialWebsiteToolStripMenuItem.Size = New System.Drawing.Size(301, 22)
        Me.VisitJalroBexOfficialWebsiteToolStripMenuItem.Text = "Visit JalroBex Official Website"
        '
        'lvAudio
        '
        Me.lvAudio.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvAudio.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chFileName, Me.chDate, Me.chType, Me.chLength, Me.chSize})
        Me.lvAudio.ContextMenuStrip = Me.cmsAudio
        Me.lvAudio.FullRowSelect = True
        Me.lvAudio.GridLines = True
        Me.lvAudio.Location = New System.Drawing.Point(12, 52)
        Me.lvAudio.Name = "lvAudio"
        Me.lvAudio.Size = New System.Drawing.Size(760, 498)
        Me.lvAudio.TabIndex = 1
        Me.lvAudio.UseCompatibleStateImageBehavior = False
        Me.lvAudio.View = System.Windows.Forms.View.Details
        '
        'chFileName
        '
        Me.chFileName.Text = "Name"
        Me.chFileName.Width = 200
        '
        'chDate
        '
        Me.chDate.Text = "Date modified"
        Me.chDate.Width = 150
        '
        'chType
        '
        Me.chType.Text = "Type"
        Me.chType.Width = 180
        '
        'chLength
        '
        Me.chLength.Text = "Length (ms)"
        Me.chLength.Width = 100
        '
        'chSize
        '
        Me.chSize.Text = "Size"
        Me.chSize.Width = 100
        '
        'cmsAudio
        '
        Me.cmsAudio.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem})
        Me.cmsAudio.Name = "cmsAudio"
        Me.cmsAudio.Size = New System.Drawing.Size(108, 26)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "Audio files|*.mp3;*.wav;*.bin"
        Me.OpenFileDialog.Multiselect = True
        Me.OpenFileDialog.Title = "Open..."
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.Filter = "Audio files|*.mp3;*.wav;*.bin"
        Me.SaveFileDialog.Title = "Save As..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAddAud, Me.btnDelAud, Me.btnRemove})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(784, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnAddAud
        '
        Me.btnAddAud.Image = CType(resources.GetObject("btnAddAud.Image"), System.Drawing.Image)
        Me.btnAddAud.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAddAud.Name = "btnAddAud"
        Me.btnAddAud.Size = New System.Drawing.Size(84, 22)
        Me.btnAddAud.Text = "Add Audio"
        '
        'btnDelAud
        '
        Me.btnDelAud.Image = CType(resources.GetObject("btnDelAud.Image"), System.Drawing.Image)
        Me.btnDelAud.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelAud.Name = "btnDelAud"
        Me.btnDelAud.Size = New System.Drawing.Size(95, 22)
        Me.btnDelAud.Text = "Delete Audio"
        '
        'btnRemove
        '
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(169, 22)
        Me.btnRemove.Text = "Remove un-use Audio files"
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.Description = "Please Select the Folder you want to Save the Audio files into..."
        '
        'ConvertGenerateConfigFileToolStripMenuItem
        '
        Me.ConvertGenerateConfigFileToolStripMenuItem.Name = "ConvertGenerateConfigFileToolStripMenuItem"
        Me.ConvertGenerateConfigFileToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.ConvertGenerateConfigFileToolStripMenuItem.Text = "Convert && Generate Config File"
        '
        'GenerateConfigFileOnlyToolStripMenuItem
        '
        Me.GenerateConfigFileOnlyToolStripMenuItem.Name = "GenerateConfigFileOnlyToolStripMenuItem"
        Me.GenerateConfigFileOnlyToolStripMenuItem.Size = New System.Drawing.Size(239, 22)
        Me.GenerateConfigFileOnlyToolStripMenuItem.Text = "Generate Config File Only"
        '
        'frmConverter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 562)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lvAudio)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmConverter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Voice Navigation Audio Converter & Config File Generator"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.cmsAudio.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lvAudio As System.Windows.Forms.ListView
    Friend WithEvents chFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents chType As System.Windows.Forms.ColumnHeader
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsAudio As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAddAud As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelAud As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRemove As System.Windows.Forms.ToolStripButton
    Friend WithEvents chLength As System.Windows.Forms.ColumnHeader
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents VisitSymeLixOfficialWebsiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisitJalroBexOfficialWebsiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConvertGenerateConfigFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenerateConfigFileOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
