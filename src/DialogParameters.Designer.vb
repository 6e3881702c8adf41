<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogParameters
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.NumericUpDownPasswordLength = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxSymbols = New System.Windows.Forms.CheckBox()
        Me.CheckBoxNumbers = New System.Windows.Forms.CheckBox()
        Me.CheckBoxUpperCase = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLowerCase = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBoxBackup = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumericUpDownPasswordLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(113, 255)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Generate"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'NumericUpDownPasswordLength
        '
        Me.NumericUpDownPasswordLength.Location = New System.Drawing.Point(106, 17)
        Me.NumericUpDownPasswordLength.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NumericUpDownPasswordLength.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDownPasswordLength.Name = "NumericUpDownPasswordLength"
        Me.NumericUpDownPasswordLength.Size = New System.Drawing.Size(50, 20)
        Me.NumericUpDownPasswordLength.TabIndex = 1
        Me.NumericUpDownPasswordLength.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Password length:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxSymbols)
        Me.GroupBox1.Controls.Add(Me.CheckBoxNumbers)
        Me.GroupBox1.Controls.Add(Me.CheckBoxUpperCase)
        Me.GroupBox1.Controls.Add(Me.CheckBoxLowerCase)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 43)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(353, 144)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Characters"
        '
        'CheckBoxSymbols
        '
        Me.CheckBoxSymbols.AutoSize = True
        Me.CheckBoxSymbols.Location = New System.Drawing.Point(17, 104)
        Me.CheckBoxSymbols.Name = "CheckBoxSymbols"
        Me.CheckBoxSymbols.Size = New System.Drawing.Size(135, 17)
        Me.CheckBoxSymbols.TabIndex = 3
        Me.CheckBoxSymbols.Text = "Symbols (!@#$%^*/\?)"
        Me.CheckBoxSymbols.UseVisualStyleBackColor = True
        '
        'CheckBoxNumbers
        '
        Me.CheckBoxNumbers.AutoSize = True
        Me.CheckBoxNumbers.Checked = True
        Me.CheckBoxNumbers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxNumbers.Location = New System.Drawing.Point(17, 80)
        Me.CheckBoxNumbers.Name = "CheckBoxNumbers"
        Me.CheckBoxNumbers.Size = New System.Drawing.Size(137, 17)
        Me.CheckBoxNumbers.TabIndex = 2
        Me.CheckBoxNumbers.Text = "Numbers (0123456789)"
        Me.CheckBoxNumbers.UseVisualStyleBackColor = True
        '
        'CheckBoxUpperCase
        '
        Me.CheckBoxUpperCase.AutoSize = True
        Me.CheckBoxUpperCase.Checked = True
        Me.CheckBoxUpperCase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxUpperCase.Location = New System.Drawing.Point(17, 56)
        Me.CheckBoxUpperCase.Name = "CheckBoxUpperCase"
        Me.CheckBoxUpperCase.Size = New System.Drawing.Size(279, 17)
        Me.CheckBoxUpperCase.TabIndex = 1
        Me.CheckBoxUpperCase.Text = "Upper Case (ABCDEFGHIJKLMNOPQRSTUVWXYZ)"
        Me.CheckBoxUpperCase.UseVisualStyleBackColor = True
        '
        'CheckBoxLowerCase
        '
        Me.CheckBoxLowerCase.AutoSize = True
        Me.CheckBoxLowerCase.Checked = True
        Me.CheckBoxLowerCase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxLowerCase.Location = New System.Drawing.Point(17, 32)
        Me.CheckBoxLowerCase.Name = "CheckBoxLowerCase"
        Me.CheckBoxLowerCase.Size = New System.Drawing.Size(226, 17)
        Me.CheckBoxLowerCase.TabIndex = 0
        Me.CheckBoxLowerCase.Text = "Lower Case (abcdefghijklmnopqrstuvwxyz)"
        Me.CheckBoxLowerCase.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 201)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(320, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Warning: Clicking ""Generate"" will overwrite your current password."
        '
        'CheckBoxBackup
        '
        Me.CheckBoxBackup.AutoSize = True
        Me.CheckBoxBackup.Checked = True
        Me.CheckBoxBackup.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxBackup.Location = New System.Drawing.Point(12, 217)
        Me.CheckBoxBackup.Name = "CheckBoxBackup"
        Me.CheckBoxBackup.Size = New System.Drawing.Size(213, 17)
        Me.CheckBoxBackup.TabIndex = 5
        Me.CheckBoxBackup.Text = "Backup current password to comments."
        Me.CheckBoxBackup.UseVisualStyleBackColor = True
        '
        'DialogParameters
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(378, 311)
        Me.Controls.Add(Me.CheckBoxBackup)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumericUpDownPasswordLength)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogParameters"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Generate Password"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.NumericUpDownPasswordLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents NumericUpDownPasswordLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxSymbols As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxUpperCase As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLowerCase As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxBackup As System.Windows.Forms.CheckBox

End Class
