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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.bHideRealyAll = New System.Windows.Forms.Button()
        Me.bShowRealyAll = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbAddToSelection = New System.Windows.Forms.CheckBox()
        Me.bSelect = New System.Windows.Forms.Button()
        Me.bInvert = New System.Windows.Forms.Button()
        Me.bShowAll = New System.Windows.Forms.Button()
        Me.bHideAll = New System.Windows.Forms.Button()
        Me.tbStdPartFolderName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.bSaveSel = New System.Windows.Forms.Button()
        Me.cbAdd = New System.Windows.Forms.CheckBox()
        Me.bSelDelete = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tName = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.bLoadSel = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label2.Location = New System.Drawing.Point(62, 319)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Created by Obvonix"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.bHideRealyAll)
        Me.TabPage4.Controls.Add(Me.bShowRealyAll)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.cbAddToSelection)
        Me.TabPage4.Controls.Add(Me.bSelect)
        Me.TabPage4.Controls.Add(Me.bInvert)
        Me.TabPage4.Controls.Add(Me.bShowAll)
        Me.TabPage4.Controls.Add(Me.bHideAll)
        Me.TabPage4.Controls.Add(Me.tbStdPartFolderName)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(153, 285)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Ein-/Ausblenden"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'bHideRealyAll
        '
        Me.bHideRealyAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bHideRealyAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.bHideRealyAll.Location = New System.Drawing.Point(6, 152)
        Me.bHideRealyAll.Name = "bHideRealyAll"
        Me.bHideRealyAll.Size = New System.Drawing.Size(141, 23)
        Me.bHideRealyAll.TabIndex = 30
        Me.bHideRealyAll.Text = "Alles Ausblenden"
        Me.bHideRealyAll.UseVisualStyleBackColor = False
        '
        'bShowRealyAll
        '
        Me.bShowRealyAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bShowRealyAll.BackColor = System.Drawing.Color.PaleGreen
        Me.bShowRealyAll.Location = New System.Drawing.Point(6, 123)
        Me.bShowRealyAll.Name = "bShowRealyAll"
        Me.bShowRealyAll.Size = New System.Drawing.Size(141, 23)
        Me.bShowRealyAll.TabIndex = 29
        Me.bShowRealyAll.Text = "Alles Einblenden"
        Me.bShowRealyAll.UseVisualStyleBackColor = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(2, 183)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 13)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Selektieren:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Ein-/Ausblenden:"
        '
        'cbAddToSelection
        '
        Me.cbAddToSelection.AutoSize = True
        Me.cbAddToSelection.Location = New System.Drawing.Point(5, 199)
        Me.cbAddToSelection.Name = "cbAddToSelection"
        Me.cbAddToSelection.Size = New System.Drawing.Size(140, 17)
        Me.cbAddToSelection.TabIndex = 26
        Me.cbAddToSelection.Text = "Zur Auswahl hinzufügen"
        Me.cbAddToSelection.UseVisualStyleBackColor = True
        '
        'bSelect
        '
        Me.bSelect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSelect.Location = New System.Drawing.Point(5, 222)
        Me.bSelect.Name = "bSelect"
        Me.bSelect.Size = New System.Drawing.Size(141, 23)
        Me.bSelect.TabIndex = 25
        Me.bSelect.Text = "Teile Selektieren"
        Me.bSelect.UseVisualStyleBackColor = False
        '
        'bInvert
        '
        Me.bInvert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bInvert.Location = New System.Drawing.Point(5, 251)
        Me.bInvert.Name = "bInvert"
        Me.bInvert.Size = New System.Drawing.Size(141, 23)
        Me.bInvert.TabIndex = 31
        Me.bInvert.Text = "Auswahl umkehren"
        Me.bInvert.UseVisualStyleBackColor = True
        '
        'bShowAll
        '
        Me.bShowAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bShowAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.bShowAll.Location = New System.Drawing.Point(6, 62)
        Me.bShowAll.Name = "bShowAll"
        Me.bShowAll.Size = New System.Drawing.Size(141, 23)
        Me.bShowAll.TabIndex = 24
        Me.bShowAll.Text = "Teile Einblenden"
        Me.bShowAll.UseVisualStyleBackColor = False
        '
        'bHideAll
        '
        Me.bHideAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bHideAll.BackColor = System.Drawing.Color.Silver
        Me.bHideAll.Location = New System.Drawing.Point(6, 91)
        Me.bHideAll.Name = "bHideAll"
        Me.bHideAll.Size = New System.Drawing.Size(141, 23)
        Me.bHideAll.TabIndex = 23
        Me.bHideAll.Text = "Teile Ausblenden"
        Me.bHideAll.UseVisualStyleBackColor = False
        '
        'tbStdPartFolderName
        '
        Me.tbStdPartFolderName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbStdPartFolderName.Location = New System.Drawing.Point(6, 19)
        Me.tbStdPartFolderName.Name = "tbStdPartFolderName"
        Me.tbStdPartFolderName.Size = New System.Drawing.Size(141, 20)
        Me.tbStdPartFolderName.TabIndex = 17
        Me.tbStdPartFolderName.Text = "Schrauben"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Filter"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.bSaveSel)
        Me.TabPage3.Controls.Add(Me.cbAdd)
        Me.TabPage3.Controls.Add(Me.bSelDelete)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.tName)
        Me.TabPage3.Controls.Add(Me.ListBox1)
        Me.TabPage3.Controls.Add(Me.bLoadSel)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(153, 285)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Merken"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'bSaveSel
        '
        Me.bSaveSel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSaveSel.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bSaveSel.Location = New System.Drawing.Point(9, 32)
        Me.bSaveSel.Name = "bSaveSel"
        Me.bSaveSel.Size = New System.Drawing.Size(138, 23)
        Me.bSaveSel.TabIndex = 0
        Me.bSaveSel.Text = "Auswahl merken"
        Me.bSaveSel.UseVisualStyleBackColor = False
        '
        'cbAdd
        '
        Me.cbAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbAdd.AutoSize = True
        Me.cbAdd.Location = New System.Drawing.Point(9, 204)
        Me.cbAdd.Name = "cbAdd"
        Me.cbAdd.Size = New System.Drawing.Size(138, 17)
        Me.cbAdd.TabIndex = 7
        Me.cbAdd.Text = "zur Auswahl hinzufügen"
        Me.cbAdd.UseVisualStyleBackColor = True
        '
        'bSelDelete
        '
        Me.bSelDelete.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSelDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bSelDelete.Location = New System.Drawing.Point(9, 256)
        Me.bSelDelete.Name = "bSelDelete"
        Me.bSelDelete.Size = New System.Drawing.Size(138, 23)
        Me.bSelDelete.TabIndex = 8
        Me.bSelDelete.Text = "Listeneintrag Löschen"
        Me.bSelDelete.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Name:"
        '
        'tName
        '
        Me.tName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tName.Location = New System.Drawing.Point(46, 6)
        Me.tName.Name = "tName"
        Me.tName.Size = New System.Drawing.Size(101, 20)
        Me.tName.TabIndex = 4
        '
        'ListBox1
        '
        Me.ListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(9, 61)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(138, 137)
        Me.ListBox1.TabIndex = 2
        '
        'bLoadSel
        '
        Me.bLoadSel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bLoadSel.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.bLoadSel.Location = New System.Drawing.Point(9, 227)
        Me.bLoadSel.Name = "bLoadSel"
        Me.bLoadSel.Size = New System.Drawing.Size(138, 23)
        Me.bLoadSel.TabIndex = 1
        Me.bLoadSel.Text = "Auswahl wiederherstellen"
        Me.bLoadSel.UseVisualStyleBackColor = False
        '
        'TabControl2
        '
        Me.TabControl2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabControl2.Location = New System.Drawing.Point(4, 5)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(161, 311)
        Me.TabControl2.TabIndex = 9
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.ClientSize = New System.Drawing.Size(171, 338)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.Label2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(179, 365)
        Me.Name = "Form1"
        Me.Opacity = 0.8R
        Me.Text = "SE SelectionManager"
        Me.TopMost = True
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents bSaveSel As System.Windows.Forms.Button
    Friend WithEvents cbAdd As System.Windows.Forms.CheckBox
    Friend WithEvents bSelDelete As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tName As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents bLoadSel As System.Windows.Forms.Button
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents bHideRealyAll As Button
    Friend WithEvents bShowRealyAll As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cbAddToSelection As CheckBox
    Friend WithEvents bSelect As Button
    Friend WithEvents bInvert As Button
    Friend WithEvents bShowAll As Button
    Friend WithEvents bHideAll As Button
    Friend WithEvents tbStdPartFolderName As TextBox
    Friend WithEvents Label3 As Label
End Class
