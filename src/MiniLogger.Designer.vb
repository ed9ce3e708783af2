<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MiniLogger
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MiniLogger))
        Me.T_progName = New System.Windows.Forms.Label
        Me.T_titel = New System.Windows.Forms.Label
        Me.T_status = New System.Windows.Forms.Label
        Me.B_close = New System.Windows.Forms.Button
        Me.B_mini = New System.Windows.Forms.Button
        Me.TopPane = New System.Windows.Forms.Panel
        Me.B_om = New System.Windows.Forms.PictureBox
        Me.T_log = New System.Windows.Forms.RichTextBox
        Me.B_setting = New System.Windows.Forms.PictureBox
        Me.L_antal = New System.Windows.Forms.Label
        Me.L_entry = New System.Windows.Forms.Label
        Me.L_value = New System.Windows.Forms.Label
        Me.B_export = New System.Windows.Forms.Label
        Me.TopPane.SuspendLayout()
        CType(Me.B_om, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.B_setting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'T_progName
        '
        Me.T_progName.AutoSize = True
        Me.T_progName.BackColor = System.Drawing.Color.Transparent
        Me.T_progName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_progName.ForeColor = System.Drawing.Color.LightGray
        Me.T_progName.Location = New System.Drawing.Point(11, 2)
        Me.T_progName.Name = "T_progName"
        Me.T_progName.Size = New System.Drawing.Size(115, 15)
        Me.T_progName.TabIndex = 0
        Me.T_progName.Text = "MiniLogger för KNX"
        '
        'T_titel
        '
        Me.T_titel.AutoSize = True
        Me.T_titel.BackColor = System.Drawing.Color.Transparent
        Me.T_titel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_titel.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.T_titel.Location = New System.Drawing.Point(12, 55)
        Me.T_titel.Name = "T_titel"
        Me.T_titel.Size = New System.Drawing.Size(14, 17)
        Me.T_titel.TabIndex = 1
        Me.T_titel.Text = "-"
        '
        'T_status
        '
        Me.T_status.AutoSize = True
        Me.T_status.BackColor = System.Drawing.Color.Transparent
        Me.T_status.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_status.ForeColor = System.Drawing.Color.LightGray
        Me.T_status.Location = New System.Drawing.Point(12, 301)
        Me.T_status.Name = "T_status"
        Me.T_status.Size = New System.Drawing.Size(51, 13)
        Me.T_status.TabIndex = 2
        Me.T_status.Text = "Statusfält"
        '
        'B_close
        '
        Me.B_close.BackColor = System.Drawing.Color.Transparent
        Me.B_close.FlatAppearance.BorderSize = 0
        Me.B_close.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.B_close.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.B_close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.B_close.Image = CType(resources.GetObject("B_close.Image"), System.Drawing.Image)
        Me.B_close.Location = New System.Drawing.Point(268, 0)
        Me.B_close.Margin = New System.Windows.Forms.Padding(0)
        Me.B_close.Name = "B_close"
        Me.B_close.Size = New System.Drawing.Size(42, 17)
        Me.B_close.TabIndex = 4
        Me.B_close.UseVisualStyleBackColor = False
        '
        'B_mini
        '
        Me.B_mini.BackColor = System.Drawing.Color.Transparent
        Me.B_mini.FlatAppearance.BorderSize = 0
        Me.B_mini.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.B_mini.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.B_mini.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.B_mini.ForeColor = System.Drawing.SystemColors.ControlText
        Me.B_mini.Image = CType(resources.GetObject("B_mini.Image"), System.Drawing.Image)
        Me.B_mini.Location = New System.Drawing.Point(242, 0)
        Me.B_mini.Margin = New System.Windows.Forms.Padding(0)
        Me.B_mini.Name = "B_mini"
        Me.B_mini.Size = New System.Drawing.Size(26, 17)
        Me.B_mini.TabIndex = 5
        Me.B_mini.UseVisualStyleBackColor = False
        '
        'TopPane
        '
        Me.TopPane.BackColor = System.Drawing.Color.Transparent
        Me.TopPane.Controls.Add(Me.T_progName)
        Me.TopPane.Location = New System.Drawing.Point(1, 1)
        Me.TopPane.Name = "TopPane"
        Me.TopPane.Size = New System.Drawing.Size(318, 52)
        Me.TopPane.TabIndex = 6
        '
        'B_om
        '
        Me.B_om.BackColor = System.Drawing.Color.Transparent
        Me.B_om.Image = My.Resources.About
        Me.B_om.Location = New System.Drawing.Point(289, 300)
        Me.B_om.Name = "B_om"
        Me.B_om.Size = New System.Drawing.Size(16, 16)
        Me.B_om.TabIndex = 7
        Me.B_om.TabStop = False
        '
        'T_log
        '
        Me.T_log.BackColor = System.Drawing.Color.DimGray
        Me.T_log.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.T_log.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T_log.ForeColor = System.Drawing.Color.LightGray
        Me.T_log.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.T_log.Location = New System.Drawing.Point(1, 205)
        Me.T_log.Name = "T_log"
        Me.T_log.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.T_log.Size = New System.Drawing.Size(188, 90)
        Me.T_log.TabIndex = 17
        Me.T_log.TabStop = False
        Me.T_log.Text = ""
        Me.T_log.Visible = False
        '
        'B_setting
        '
        Me.B_setting.BackColor = System.Drawing.Color.Transparent
        Me.B_setting.Image = My.Resources.Setting
        Me.B_setting.Location = New System.Drawing.Point(265, 300)
        Me.B_setting.Name = "B_setting"
        Me.B_setting.Size = New System.Drawing.Size(16, 16)
        Me.B_setting.TabIndex = 18
        Me.B_setting.TabStop = False
        '
        'L_antal
        '
        Me.L_antal.BackColor = System.Drawing.Color.Transparent
        Me.L_antal.ForeColor = System.Drawing.Color.Black
        Me.L_antal.Location = New System.Drawing.Point(14, 96)
        Me.L_antal.Name = "L_antal"
        Me.L_antal.Size = New System.Drawing.Size(100, 13)
        Me.L_antal.TabIndex = 20
        '
        'L_entry
        '
        Me.L_entry.BackColor = System.Drawing.Color.Transparent
        Me.L_entry.Location = New System.Drawing.Point(10, 110)
        Me.L_entry.Margin = New System.Windows.Forms.Padding(3)
        Me.L_entry.Name = "L_entry"
        Me.L_entry.Padding = New System.Windows.Forms.Padding(1, 3, 0, 3)
        Me.L_entry.Size = New System.Drawing.Size(180, 165)
        Me.L_entry.TabIndex = 21
        '
        'L_value
        '
        Me.L_value.BackColor = System.Drawing.Color.Transparent
        Me.L_value.Location = New System.Drawing.Point(190, 110)
        Me.L_value.Margin = New System.Windows.Forms.Padding(3)
        Me.L_value.Name = "L_value"
        Me.L_value.Padding = New System.Windows.Forms.Padding(1, 3, 0, 3)
        Me.L_value.Size = New System.Drawing.Size(120, 165)
        Me.L_value.TabIndex = 22
        Me.L_value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'B_export
        '
        Me.B_export.BackColor = System.Drawing.Color.Transparent
        Me.B_export.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.B_export.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.B_export.Image = My.Resources.Knapp80_std
        Me.B_export.Location = New System.Drawing.Point(230, 83)
        Me.B_export.Name = "B_export"
        Me.B_export.Size = New System.Drawing.Size(80, 23)
        Me.B_export.TabIndex = 39
        Me.B_export.Text = "Export -->"
        Me.B_export.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MiniLogger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Bakgrund
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(320, 320)
        Me.Controls.Add(Me.B_export)
        Me.Controls.Add(Me.T_log)
        Me.Controls.Add(Me.L_value)
        Me.Controls.Add(Me.L_entry)
        Me.Controls.Add(Me.L_antal)
        Me.Controls.Add(Me.B_setting)
        Me.Controls.Add(Me.B_om)
        Me.Controls.Add(Me.B_mini)
        Me.Controls.Add(Me.B_close)
        Me.Controls.Add(Me.TopPane)
        Me.Controls.Add(Me.T_status)
        Me.Controls.Add(Me.T_titel)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MiniLogger"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MiniLogger"
        Me.TransparencyKey = System.Drawing.Color.Transparent
        Me.TopPane.ResumeLayout(False)
        Me.TopPane.PerformLayout()
        CType(Me.B_om, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.B_setting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents T_progName As System.Windows.Forms.Label
    Friend WithEvents T_titel As System.Windows.Forms.Label
    Friend WithEvents T_status As System.Windows.Forms.Label
    Friend WithEvents B_close As System.Windows.Forms.Button
    Friend WithEvents B_mini As System.Windows.Forms.Button
    Friend WithEvents TopPane As System.Windows.Forms.Panel
    Friend WithEvents B_om As System.Windows.Forms.PictureBox
    Protected WithEvents T_log As System.Windows.Forms.RichTextBox
    Friend WithEvents B_setting As System.Windows.Forms.PictureBox
    Friend WithEvents L_antal As System.Windows.Forms.Label
    Friend WithEvents L_entry As System.Windows.Forms.Label
    Friend WithEvents L_value As System.Windows.Forms.Label
    Friend WithEvents B_export As System.Windows.Forms.Label
End Class
