<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MLSetting
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.L_titel = New System.Windows.Forms.Label
        Me.T_titel = New System.Windows.Forms.TextBox
        Me.L_lang = New System.Windows.Forms.Label
        Me.C_lang = New System.Windows.Forms.ComboBox
        Me.B_save = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'L_titel
        '
        Me.L_titel.AutoSize = True
        Me.L_titel.Location = New System.Drawing.Point(12, 15)
        Me.L_titel.Name = "L_titel"
        Me.L_titel.Size = New System.Drawing.Size(27, 13)
        Me.L_titel.TabIndex = 0
        Me.L_titel.Text = "Titel"
        '
        'T_titel
        '
        Me.T_titel.Location = New System.Drawing.Point(80, 12)
        Me.T_titel.Name = "T_titel"
        Me.T_titel.Size = New System.Drawing.Size(150, 20)
        Me.T_titel.TabIndex = 1
        '
        'L_lang
        '
        Me.L_lang.AutoSize = True
        Me.L_lang.Location = New System.Drawing.Point(12, 44)
        Me.L_lang.Name = "L_lang"
        Me.L_lang.Size = New System.Drawing.Size(35, 13)
        Me.L_lang.TabIndex = 2
        Me.L_lang.Text = "Språk"
        '
        'C_lang
        '
        Me.C_lang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.C_lang.FormattingEnabled = True
        Me.C_lang.Items.AddRange(New Object() {"Svenska", "Deutch", "English"})
        Me.C_lang.Location = New System.Drawing.Point(80, 41)
        Me.C_lang.Name = "C_lang"
        Me.C_lang.Size = New System.Drawing.Size(150, 21)
        Me.C_lang.TabIndex = 3
        '
        'B_save
        '
        Me.B_save.Location = New System.Drawing.Point(155, 75)
        Me.B_save.Name = "B_save"
        Me.B_save.Size = New System.Drawing.Size(75, 23)
        Me.B_save.TabIndex = 4
        Me.B_save.Text = "Spara"
        Me.B_save.UseVisualStyleBackColor = True
        '
        'MLSetting
        '
        Me.AcceptButton = Me.B_save
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(244, 110)
        Me.Controls.Add(Me.B_save)
        Me.Controls.Add(Me.C_lang)
        Me.Controls.Add(Me.L_lang)
        Me.Controls.Add(Me.T_titel)
        Me.Controls.Add(Me.L_titel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MLSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inställningar"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents L_titel As System.Windows.Forms.Label
    Friend WithEvents T_titel As System.Windows.Forms.TextBox
    Friend WithEvents L_lang As System.Windows.Forms.Label
    Friend WithEvents C_lang As System.Windows.Forms.ComboBox
    Friend WithEvents B_save As System.Windows.Forms.Button
End Class
