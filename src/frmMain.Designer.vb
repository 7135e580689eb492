<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtLetters = New System.Windows.Forms.TextBox()
		Me.txtLength = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.lbResults = New System.Windows.Forms.ListBox()
		Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
		Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
		Me.sBar = New System.Windows.Forms.StatusStrip()
		Me.sbMsg = New System.Windows.Forms.ToolStripStatusLabel()
		Me.TxtLetters1 = New System.Windows.Forms.TextBox()
		Me.TxtLetters2 = New System.Windows.Forms.TextBox()
		Me.TxtLetters3 = New System.Windows.Forms.TextBox()
		Me.TxtLetters4 = New System.Windows.Forms.TextBox()
		Me.TxtLetters5 = New System.Windows.Forms.TextBox()
		Me.TxtLetters6 = New System.Windows.Forms.TextBox()
		Me.TxtLetters7 = New System.Windows.Forms.TextBox()
		Me.TxtLetters8 = New System.Windows.Forms.TextBox()
		Me.btnAddWord = New System.Windows.Forms.Button()
		Me.btnNo3 = New System.Windows.Forms.Button()
		Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
		Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuDictionary = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuSelectDictionary = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuCleanupWordList = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuAllowEdits = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
		Me.mnuInstructions = New System.Windows.Forms.ToolStripMenuItem()
		Me.PictureBox1 = New System.Windows.Forms.PictureBox()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.sBar.SuspendLayout()
		Me.MenuStrip1.SuspendLayout()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(9, 36)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(97, 19)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Letters:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtLetters
		'
		Me.txtLetters.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLetters.Location = New System.Drawing.Point(112, 34)
		Me.txtLetters.MaxLength = 26
		Me.txtLetters.Name = "txtLetters"
		Me.txtLetters.Size = New System.Drawing.Size(220, 26)
		Me.txtLetters.TabIndex = 1
		'
		'txtLength
		'
		Me.txtLength.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLength.Location = New System.Drawing.Point(112, 66)
		Me.txtLength.MaxLength = 2
		Me.txtLength.Name = "txtLength"
		Me.txtLength.Size = New System.Drawing.Size(57, 26)
		Me.txtLength.TabIndex = 3
		'
		'Label2
		'
		Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(6, 69)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(100, 19)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Word Length:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lbResults
		'
		Me.lbResults.BackColor = System.Drawing.Color.WhiteSmoke
		Me.lbResults.Font = New System.Drawing.Font("Calibri", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbResults.ForeColor = System.Drawing.Color.SteelBlue
		Me.lbResults.FormattingEnabled = True
		Me.lbResults.IntegralHeight = False
		Me.lbResults.ItemHeight = 23
		Me.lbResults.Location = New System.Drawing.Point(5, 128)
		Me.lbResults.Name = "lbResults"
		Me.lbResults.Size = New System.Drawing.Size(398, 194)
		Me.lbResults.TabIndex = 4
		'
		'sBar
		'
		Me.sBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sbMsg})
		Me.sBar.Location = New System.Drawing.Point(0, 392)
		Me.sBar.Name = "sBar"
		Me.sBar.Size = New System.Drawing.Size(408, 24)
		Me.sBar.TabIndex = 5
		Me.sBar.Text = "StatusStrip1"
		'
		'sbMsg
		'
		Me.sbMsg.AutoSize = False
		Me.sbMsg.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.sbMsg.ForeColor = System.Drawing.Color.Maroon
		Me.sbMsg.Name = "sbMsg"
		Me.sbMsg.Size = New System.Drawing.Size(393, 19)
		Me.sbMsg.Spring = True
		'
		'TxtLetters1
		'
		Me.TxtLetters1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtLetters1.Location = New System.Drawing.Point(112, 98)
		Me.TxtLetters1.MaxLength = 1
		Me.TxtLetters1.Name = "TxtLetters1"
		Me.TxtLetters1.Size = New System.Drawing.Size(24, 26)
		Me.TxtLetters1.TabIndex = 6
		Me.TxtLetters1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TxtLetters2
		'
		Me.TxtLetters2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtLetters2.Location = New System.Drawing.Point(140, 98)
		Me.TxtLetters2.MaxLength = 1
		Me.TxtLetters2.Name = "TxtLetters2"
		Me.TxtLetters2.Size = New System.Drawing.Size(24, 26)
		Me.TxtLetters2.TabIndex = 7
		Me.TxtLetters2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TxtLetters3
		'
		Me.TxtLetters3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtLetters3.Location = New System.Drawing.Point(168, 98)
		Me.TxtLetters3.MaxLength = 1
		Me.TxtLetters3.Name = "TxtLetters3"
		Me.TxtLetters3.Size = New System.Drawing.Size(24, 26)
		Me.TxtLetters3.TabIndex = 8
		Me.TxtLetters3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TxtLetters4
		'
		Me.TxtLetters4.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtLetters4.Location = New System.Drawing.Point(196, 98)
		Me.TxtLetters4.MaxLength = 1
		Me.TxtLetters4.Name = "TxtLetters4"
		Me.TxtLetters4.Size = New System.Drawing.Size(24, 26)
		Me.TxtLetters4.TabIndex = 9
		Me.TxtLetters4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TxtLetters5
		'
		Me.TxtLetters5.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtLetters5.Location = New System.Drawing.Point(224, 98)
		Me.TxtLetters5.MaxLength = 1
		Me.TxtLetters5.Name = "TxtLetters5"
		Me.TxtLetters5.Size = New System.Drawing.Size(24, 26)
		Me.TxtLetters5.TabIndex = 10
		Me.TxtLetters5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TxtLetters6
		'
		Me.TxtLetters6.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtLetters6.Location = New System.Drawing.Point(252, 98)
		Me.TxtLetters6.MaxLength = 1
		Me.TxtLetters6.Name = "TxtLetters6"
		Me.TxtLetters6.Size = New System.Drawing.Size(24, 26)
		Me.TxtLetters6.TabIndex = 11
		Me.TxtLetters6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TxtLetters7
		'
		Me.TxtLetters7.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtLetters7.Location = New System.Drawing.Point(280, 98)
		Me.TxtLetters7.MaxLength = 1
		Me.TxtLetters7.Name = "TxtLetters7"
		Me.TxtLetters7.Size = New System.Drawing.Size(24, 26)
		Me.TxtLetters7.TabIndex = 12
		Me.TxtLetters7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'TxtLetters8
		'
		Me.TxtLetters8.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TxtLetters8.Location = New System.Drawing.Point(308, 98)
		Me.TxtLetters8.MaxLength = 1
		Me.TxtLetters8.Name = "TxtLetters8"
		Me.TxtLetters8.Size = New System.Drawing.Size(24, 26)
		Me.TxtLetters8.TabIndex = 13
		Me.TxtLetters8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'btnAddWord
		'
		Me.btnAddWord.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnAddWord.Location = New System.Drawing.Point(341, 27)
		Me.btnAddWord.Name = "btnAddWord"
		Me.btnAddWord.Size = New System.Drawing.Size(56, 39)
		Me.btnAddWord.TabIndex = 14
		Me.btnAddWord.Text = "+"
		Me.ToolTip1.SetToolTip(Me.btnAddWord, "Add word to the dictionary")
		Me.btnAddWord.UseVisualStyleBackColor = True
		'
		'btnNo3
		'
		Me.btnNo3.BackgroundImage = CType(resources.GetObject("btnNo3.BackgroundImage"), System.Drawing.Image)
		Me.btnNo3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.btnNo3.Font = New System.Drawing.Font("Times New Roman", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnNo3.Location = New System.Drawing.Point(341, 69)
		Me.btnNo3.Name = "btnNo3"
		Me.btnNo3.Size = New System.Drawing.Size(55, 55)
		Me.btnNo3.TabIndex = 15
		Me.ToolTip1.SetToolTip(Me.btnNo3, "Hide or show 3 letter words")
		Me.btnNo3.UseVisualStyleBackColor = True
		'
		'MenuStrip1
		'
		Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuDictionary, Me.mnuHelp})
		Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
		Me.MenuStrip1.Name = "MenuStrip1"
		Me.MenuStrip1.Size = New System.Drawing.Size(408, 24)
		Me.MenuStrip1.TabIndex = 17
		Me.MenuStrip1.Text = "MenuStrip1"
		'
		'mnuFile
		'
		Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExit})
		Me.mnuFile.Name = "mnuFile"
		Me.mnuFile.Size = New System.Drawing.Size(37, 20)
		Me.mnuFile.Text = "&File"
		'
		'mnuExit
		'
		Me.mnuExit.Name = "mnuExit"
		Me.mnuExit.Size = New System.Drawing.Size(93, 22)
		Me.mnuExit.Text = "Exit"
		'
		'mnuDictionary
		'
		Me.mnuDictionary.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSelectDictionary, Me.mnuCleanupWordList, Me.mnuAllowEdits})
		Me.mnuDictionary.Name = "mnuDictionary"
		Me.mnuDictionary.Size = New System.Drawing.Size(73, 20)
		Me.mnuDictionary.Text = "Dictionary"
		'
		'mnuSelectDictionary
		'
		Me.mnuSelectDictionary.Name = "mnuSelectDictionary"
		Me.mnuSelectDictionary.Size = New System.Drawing.Size(188, 22)
		Me.mnuSelectDictionary.Text = "Select dictionary file"
		'
		'mnuCleanupWordList
		'
		Me.mnuCleanupWordList.Name = "mnuCleanupWordList"
		Me.mnuCleanupWordList.Size = New System.Drawing.Size(188, 22)
		Me.mnuCleanupWordList.Text = "Cleanup dictionary"
		'
		'mnuAllowEdits
		'
		Me.mnuAllowEdits.Name = "mnuAllowEdits"
		Me.mnuAllowEdits.Size = New System.Drawing.Size(188, 22)
		Me.mnuAllowEdits.Text = "Allow dictionary edits"
		'
		'mnuHelp
		'
		Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInstructions})
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
		Me.mnuHelp.Text = "Help"
		'
		'mnuInstructions
		'
		Me.mnuInstructions.Name = "mnuInstructions"
		Me.mnuInstructions.Size = New System.Drawing.Size(206, 22)
		Me.mnuInstructions.Text = "Word Helper Instructions"
		'
		'PictureBox1
		'
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(19, 340)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(48, 52)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.PictureBox1.TabIndex = 18
		Me.PictureBox1.TabStop = False
		Me.PictureBox1.Visible = False
		'
		'frmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.LightGray
		Me.ClientSize = New System.Drawing.Size(408, 416)
		Me.Controls.Add(Me.PictureBox1)
		Me.Controls.Add(Me.btnNo3)
		Me.Controls.Add(Me.btnAddWord)
		Me.Controls.Add(Me.TxtLetters8)
		Me.Controls.Add(Me.TxtLetters7)
		Me.Controls.Add(Me.TxtLetters6)
		Me.Controls.Add(Me.TxtLetters5)
		Me.Controls.Add(Me.TxtLetters4)
		Me.Controls.Add(Me.TxtLetters3)
		Me.Controls.Add(Me.TxtLetters2)
		Me.Controls.Add(Me.TxtLetters1)
		Me.Controls.Add(Me.sBar)
		Me.Controls.Add(Me.MenuStrip1)
		Me.Controls.Add(Me.lbResults)
		Me.Controls.Add(Me.txtLength)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.txtLetters)
		Me.Controls.Add(Me.Label1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MainMenuStrip = Me.MenuStrip1
		Me.MinimumSize = New System.Drawing.Size(424, 366)
		Me.Name = "frmMain"
		Me.Text = "Word Helper"
		Me.sBar.ResumeLayout(False)
		Me.sBar.PerformLayout()
		Me.MenuStrip1.ResumeLayout(False)
		Me.MenuStrip1.PerformLayout()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents Label1 As Label
	Friend WithEvents txtLetters As TextBox
	Friend WithEvents txtLength As TextBox
	Friend WithEvents Label2 As Label
	Friend WithEvents lbResults As ListBox
	Friend WithEvents Timer1 As System.Windows.Forms.Timer
	Friend WithEvents Timer2 As System.Windows.Forms.Timer
	Friend WithEvents sBar As StatusStrip
    Friend WithEvents TxtLetters1 As TextBox
    Friend WithEvents TxtLetters2 As TextBox
    Friend WithEvents TxtLetters3 As TextBox
    Friend WithEvents TxtLetters4 As TextBox
    Friend WithEvents TxtLetters5 As TextBox
    Friend WithEvents TxtLetters6 As TextBox
    Friend WithEvents TxtLetters7 As TextBox
    Friend WithEvents TxtLetters8 As TextBox
    Friend WithEvents btnAddWord As Button
	Friend WithEvents btnNo3 As Button
	Friend WithEvents MenuStrip1 As MenuStrip
	Friend WithEvents mnuFile As ToolStripMenuItem
	Friend WithEvents mnuExit As ToolStripMenuItem
	Friend WithEvents PictureBox1 As PictureBox
	Friend WithEvents sbMsg As ToolStripStatusLabel
	Friend WithEvents ToolTip1 As ToolTip
	Friend WithEvents mnuDictionary As ToolStripMenuItem
	Friend WithEvents mnuSelectDictionary As ToolStripMenuItem
	Friend WithEvents mnuCleanupWordList As ToolStripMenuItem
	Friend WithEvents mnuAllowEdits As ToolStripMenuItem
	Friend WithEvents mnuHelp As ToolStripMenuItem
	Friend WithEvents mnuInstructions As ToolStripMenuItem
End Class
