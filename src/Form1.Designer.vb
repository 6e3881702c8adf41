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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ComboBoxInstitution = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxWebSite = New System.Windows.Forms.TextBox()
        Me.ButtonNew = New System.Windows.Forms.Button()
        Me.ButtonWebSite = New System.Windows.Forms.Button()
        Me.TextBoxUserName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ButtonUserName = New System.Windows.Forms.Button()
        Me.TextBoxPassword = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ButtonPassword = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.TextBoxComments = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonHelp = New System.Windows.Forms.Button()
        Me.ButtonSort = New System.Windows.Forms.Button()
        Me.CheckBoxHide = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ButtonOpen = New System.Windows.Forms.Button()
        Me.TimerTimeout = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonEdit = New System.Windows.Forms.Button()
        Me.ButtonGenerate = New System.Windows.Forms.Button()
        Me.CheckBoxStay = New System.Windows.Forms.CheckBox()
        Me.ButtonUndo = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ComboBoxInstitution
        '
        Me.ComboBoxInstitution.FormattingEnabled = True
        Me.ComboBoxInstitution.Location = New System.Drawing.Point(13, 25)
        Me.ComboBoxInstitution.Name = "ComboBoxInstitution"
        Me.ComboBoxInstitution.Size = New System.Drawing.Size(285, 21)
        Me.ComboBoxInstitution.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Institution:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Web Site:"
        '
        'TextBoxWebSite
        '
        Me.TextBoxWebSite.Location = New System.Drawing.Point(13, 65)
        Me.TextBoxWebSite.Name = "TextBoxWebSite"
        Me.TextBoxWebSite.Size = New System.Drawing.Size(285, 20)
        Me.TextBoxWebSite.TabIndex = 1
        '
        'ButtonNew
        '
        Me.ButtonNew.Location = New System.Drawing.Point(50, 341)
        Me.ButtonNew.Name = "ButtonNew"
        Me.ButtonNew.Size = New System.Drawing.Size(75, 23)
        Me.ButtonNew.TabIndex = 12
        Me.ButtonNew.Text = "New"
        Me.ButtonNew.UseVisualStyleBackColor = True
        '
        'ButtonWebSite
        '
        Me.ButtonWebSite.Location = New System.Drawing.Point(304, 65)
        Me.ButtonWebSite.Name = "ButtonWebSite"
        Me.ButtonWebSite.Size = New System.Drawing.Size(75, 23)
        Me.ButtonWebSite.TabIndex = 6
        Me.ButtonWebSite.Text = "Copy"
        Me.ButtonWebSite.UseVisualStyleBackColor = True
        '
        'TextBoxUserName
        '
        Me.TextBoxUserName.Location = New System.Drawing.Point(12, 124)
        Me.TextBoxUserName.Name = "TextBoxUserName"
        Me.TextBoxUserName.Size = New System.Drawing.Size(285, 20)
        Me.TextBoxUserName.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "User Name:"
        '
        'ButtonUserName
        '
        Me.ButtonUserName.Location = New System.Drawing.Point(303, 124)
        Me.ButtonUserName.Name = "ButtonUserName"
        Me.ButtonUserName.Size = New System.Drawing.Size(75, 23)
        Me.ButtonUserName.TabIndex = 7
        Me.ButtonUserName.Text = "Copy"
        Me.ButtonUserName.UseVisualStyleBackColor = True
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(12, 163)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.Size = New System.Drawing.Size(285, 20)
        Me.TextBoxPassword.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 147)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Password:"
        '
        'ButtonPassword
        '
        Me.ButtonPassword.Location = New System.Drawing.Point(303, 163)
        Me.ButtonPassword.Name = "ButtonPassword"
        Me.ButtonPassword.Size = New System.Drawing.Size(75, 23)
        Me.ButtonPassword.TabIndex = 8
        Me.ButtonPassword.Text = "Copy"
        Me.ButtonPassword.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(157, 341)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(75, 23)
        Me.ButtonDelete.TabIndex = 13
        Me.ButtonDelete.Text = "Delete"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(157, 385)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClose.TabIndex = 15
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'TextBoxComments
        '
        Me.TextBoxComments.Location = New System.Drawing.Point(12, 251)
        Me.TextBoxComments.Multiline = True
        Me.TextBoxComments.Name = "TextBoxComments"
        Me.TextBoxComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxComments.Size = New System.Drawing.Size(361, 84)
        Me.TextBoxComments.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 235)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Comments:"
        '
        'ButtonHelp
        '
        Me.ButtonHelp.Location = New System.Drawing.Point(304, 386)
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.Size = New System.Drawing.Size(75, 23)
        Me.ButtonHelp.TabIndex = 16
        Me.ButtonHelp.Text = "Help"
        Me.ButtonHelp.UseVisualStyleBackColor = True
        '
        'ButtonSort
        '
        Me.ButtonSort.Location = New System.Drawing.Point(260, 341)
        Me.ButtonSort.Name = "ButtonSort"
        Me.ButtonSort.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSort.TabIndex = 14
        Me.ButtonSort.Text = "Sort"
        Me.ButtonSort.UseVisualStyleBackColor = True
        '
        'CheckBoxHide
        '
        Me.CheckBoxHide.AutoSize = True
        Me.CheckBoxHide.Location = New System.Drawing.Point(12, 393)
        Me.CheckBoxHide.Name = "CheckBoxHide"
        Me.CheckBoxHide.Size = New System.Drawing.Size(96, 17)
        Me.CheckBoxHide.TabIndex = 18
        Me.CheckBoxHide.Text = "Hide password"
        Me.CheckBoxHide.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 60000
        '
        'ButtonOpen
        '
        Me.ButtonOpen.Location = New System.Drawing.Point(304, 25)
        Me.ButtonOpen.Name = "ButtonOpen"
        Me.ButtonOpen.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOpen.TabIndex = 5
        Me.ButtonOpen.Text = "Open"
        Me.ButtonOpen.UseVisualStyleBackColor = True
        '
        'TimerTimeout
        '
        Me.TimerTimeout.Enabled = True
        Me.TimerTimeout.Interval = 600000
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(5, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(381, 86)
        Me.Panel1.TabIndex = 17
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.ButtonUndo)
        Me.Panel2.Controls.Add(Me.ButtonSave)
        Me.Panel2.Controls.Add(Me.ButtonEdit)
        Me.Panel2.Controls.Add(Me.ButtonGenerate)
        Me.Panel2.Location = New System.Drawing.Point(5, 98)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(381, 119)
        Me.Panel2.TabIndex = 18
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(249, 91)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSave.TabIndex = 23
        Me.ButtonSave.Text = "Save"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonEdit
        '
        Me.ButtonEdit.Location = New System.Drawing.Point(6, 91)
        Me.ButtonEdit.Name = "ButtonEdit"
        Me.ButtonEdit.Size = New System.Drawing.Size(75, 23)
        Me.ButtonEdit.TabIndex = 20
        Me.ButtonEdit.Text = "Edit"
        Me.ButtonEdit.UseVisualStyleBackColor = True
        '
        'ButtonGenerate
        '
        Me.ButtonGenerate.Location = New System.Drawing.Point(87, 91)
        Me.ButtonGenerate.Name = "ButtonGenerate"
        Me.ButtonGenerate.Size = New System.Drawing.Size(75, 23)
        Me.ButtonGenerate.TabIndex = 21
        Me.ButtonGenerate.Text = "Generate"
        Me.ButtonGenerate.UseVisualStyleBackColor = True
        '
        'CheckBoxStay
        '
        Me.CheckBoxStay.AutoSize = True
        Me.CheckBoxStay.Checked = True
        Me.CheckBoxStay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxStay.Location = New System.Drawing.Point(13, 371)
        Me.CheckBoxStay.Name = "CheckBoxStay"
        Me.CheckBoxStay.Size = New System.Drawing.Size(80, 17)
        Me.CheckBoxStay.TabIndex = 17
        Me.CheckBoxStay.Text = "Stay on top"
        Me.CheckBoxStay.UseVisualStyleBackColor = True
        '
        'ButtonUndo
        '
        Me.ButtonUndo.Location = New System.Drawing.Point(168, 91)
        Me.ButtonUndo.Name = "ButtonUndo"
        Me.ButtonUndo.Size = New System.Drawing.Size(75, 23)
        Me.ButtonUndo.TabIndex = 22
        Me.ButtonUndo.Text = "Undo"
        Me.ButtonUndo.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(393, 413)
        Me.Controls.Add(Me.CheckBoxStay)
        Me.Controls.Add(Me.ButtonOpen)
        Me.Controls.Add(Me.CheckBoxHide)
        Me.Controls.Add(Me.ButtonSort)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBoxComments)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.ButtonPassword)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TextBoxPassword)
        Me.Controls.Add(Me.ButtonUserName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBoxUserName)
        Me.Controls.Add(Me.ButtonWebSite)
        Me.Controls.Add(Me.ButtonNew)
        Me.Controls.Add(Me.TextBoxWebSite)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBoxInstitution)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Harp Password System"
        Me.TopMost = True
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBoxInstitution As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxWebSite As System.Windows.Forms.TextBox
    Friend WithEvents ButtonNew As System.Windows.Forms.Button
    Friend WithEvents ButtonWebSite As System.Windows.Forms.Button
    Friend WithEvents TextBoxUserName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ButtonUserName As System.Windows.Forms.Button
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ButtonPassword As System.Windows.Forms.Button
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents TextBoxComments As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents ButtonSort As System.Windows.Forms.Button
    Friend WithEvents CheckBoxHide As System.Windows.Forms.CheckBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ButtonOpen As System.Windows.Forms.Button
    Friend WithEvents TimerTimeout As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxStay As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonGenerate As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonEdit As System.Windows.Forms.Button
    Friend WithEvents ButtonUndo As System.Windows.Forms.Button
End Class
