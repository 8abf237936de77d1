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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtFontPreview = New System.Windows.Forms.TextBox()
        Me.btnChooseFont = New System.Windows.Forms.Button()
        Me.picFontPreview = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblCodePage = New System.Windows.Forms.Label()
        Me.cmbCodePages = New System.Windows.Forms.ComboBox()
        Me.chkExt = New System.Windows.Forms.CheckBox()
        Me.chkASCII = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtChars = New System.Windows.Forms.TextBox()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbFT800_L1 = New System.Windows.Forms.RadioButton()
        Me.rbBitPackAA3 = New System.Windows.Forms.RadioButton()
        Me.rbBitPackAA4 = New System.Windows.Forms.RadioButton()
        Me.rbBitPackAA2 = New System.Windows.Forms.RadioButton()
        Me.rbBitPackNormal = New System.Windows.Forms.RadioButton()
        Me.rbMicrochip = New System.Windows.Forms.RadioButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblHelp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblSeparator = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblAbout = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picFontPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtFontPreview)
        Me.GroupBox1.Controls.Add(Me.btnChooseFont)
        Me.GroupBox1.Controls.Add(Me.picFontPreview)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(261, 140)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Font"
        '
        'txtFontPreview
        '
        Me.txtFontPreview.Location = New System.Drawing.Point(66, 107)
        Me.txtFontPreview.Name = "txtFontPreview"
        Me.txtFontPreview.Size = New System.Drawing.Size(189, 21)
        Me.txtFontPreview.TabIndex = 3
        '
        'btnChooseFont
        '
        Me.btnChooseFont.Location = New System.Drawing.Point(6, 105)
        Me.btnChooseFont.Name = "btnChooseFont"
        Me.btnChooseFont.Size = New System.Drawing.Size(54, 23)
        Me.btnChooseFont.TabIndex = 1
        Me.btnChooseFont.Text = "Font..."
        Me.btnChooseFont.UseVisualStyleBackColor = True
        '
        'picFontPreview
        '
        Me.picFontPreview.BackColor = System.Drawing.SystemColors.Window
        Me.picFontPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picFontPreview.Location = New System.Drawing.Point(6, 20)
        Me.picFontPreview.Name = "picFontPreview"
        Me.picFontPreview.Size = New System.Drawing.Size(249, 76)
        Me.picFontPreview.TabIndex = 0
        Me.picFontPreview.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblCodePage)
        Me.GroupBox2.Controls.Add(Me.cmbCodePages)
        Me.GroupBox2.Controls.Add(Me.chkExt)
        Me.GroupBox2.Controls.Add(Me.chkASCII)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 158)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(261, 107)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Options"
        '
        'lblCodePage
        '
        Me.lblCodePage.AutoSize = True
        Me.lblCodePage.Enabled = False
        Me.lblCodePage.Location = New System.Drawing.Point(24, 71)
        Me.lblCodePage.Name = "lblCodePage"
        Me.lblCodePage.Size = New System.Drawing.Size(63, 13)
        Me.lblCodePage.TabIndex = 3
        Me.lblCodePage.Text = "Code page:"
        '
        'cmbCodePages
        '
        Me.cmbCodePages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCodePages.Enabled = False
        Me.cmbCodePages.FormattingEnabled = True
        Me.cmbCodePages.Location = New System.Drawing.Point(93, 68)
        Me.cmbCodePages.Name = "cmbCodePages"
        Me.cmbCodePages.Size = New System.Drawing.Size(152, 21)
        Me.cmbCodePages.TabIndex = 2
        '
        'chkExt
        '
        Me.chkExt.AutoSize = True
        Me.chkExt.Location = New System.Drawing.Point(23, 47)
        Me.chkExt.Name = "chkExt"
        Me.chkExt.Size = New System.Drawing.Size(217, 17)
        Me.chkExt.TabIndex = 1
        Me.chkExt.Text = "Export ASCII extended range (128 - 255)"
        Me.chkExt.UseVisualStyleBackColor = True
        '
        'chkASCII
        '
        Me.chkASCII.AutoSize = True
        Me.chkASCII.Checked = True
        Me.chkASCII.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkASCII.Location = New System.Drawing.Point(23, 24)
        Me.chkASCII.Name = "chkASCII"
        Me.chkASCII.Size = New System.Drawing.Size(164, 17)
        Me.chkASCII.TabIndex = 0
        Me.chkASCII.Text = "Export ASCII range (32 - 127)"
        Me.chkASCII.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtChars)
        Me.GroupBox3.Location = New System.Drawing.Point(279, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(261, 253)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Characters"
        '
        'txtChars
        '
        Me.txtChars.Font = New System.Drawing.Font("SimSun", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChars.Location = New System.Drawing.Point(6, 20)
        Me.txtChars.Multiline = True
        Me.txtChars.Name = "txtChars"
        Me.txtChars.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtChars.Size = New System.Drawing.Size(249, 227)
        Me.txtChars.TabIndex = 0
        '
        'btnExport
        '
        Me.btnExport.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExport.Image = My.Resources.Resources.font
        Me.btnExport.Location = New System.Drawing.Point(565, 199)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(178, 39)
        Me.btnExport.TabIndex = 1
        Me.btnExport.Text = "Export"
        Me.btnExport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnExport.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbFT800_L1)
        Me.GroupBox4.Controls.Add(Me.rbBitPackAA3)
        Me.GroupBox4.Controls.Add(Me.rbBitPackAA4)
        Me.GroupBox4.Controls.Add(Me.rbBitPackAA2)
        Me.GroupBox4.Controls.Add(Me.rbBitPackNormal)
        Me.GroupBox4.Controls.Add(Me.rbMicrochip)
        Me.GroupBox4.Location = New System.Drawing.Point(546, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(217, 166)
        Me.GroupBox4.TabIndex = 21
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Output format"
        '
        'rbFT800_L1
        '
        Me.rbFT800_L1.AutoSize = True
        Me.rbFT800_L1.Location = New System.Drawing.Point(22, 47)
        Me.rbFT800_L1.Name = "rbFT800_L1"
        Me.rbFT800_L1.Size = New System.Drawing.Size(77, 17)
        Me.rbFT800_L1.TabIndex = 1
        Me.rbFT800_L1.Text = "FT800 (L1)"
        Me.rbFT800_L1.UseVisualStyleBackColor = True
        '
        'rbBitPackAA3
        '
        Me.rbBitPackAA3.AutoSize = True
        Me.rbBitPackAA3.Location = New System.Drawing.Point(23, 114)
        Me.rbBitPackAA3.Name = "rbBitPackAA3"
        Me.rbBitPackAA3.Size = New System.Drawing.Size(159, 17)
        Me.rbBitPackAA3.TabIndex = 4
        Me.rbBitPackAA3.Text = "BitPack (Anti-Aliased, 3 bpp)"
        Me.rbBitPackAA3.UseVisualStyleBackColor = True
        '
        'rbBitPackAA4
        '
        Me.rbBitPackAA4.AutoSize = True
        Me.rbBitPackAA4.Location = New System.Drawing.Point(22, 137)
        Me.rbBitPackAA4.Name = "rbBitPackAA4"
        Me.rbBitPackAA4.Size = New System.Drawing.Size(159, 17)
        Me.rbBitPackAA4.TabIndex = 5
        Me.rbBitPackAA4.Text = "BitPack (Anti-Aliased, 4 bpp)"
        Me.rbBitPackAA4.UseVisualStyleBackColor = True
        '
        'rbBitPackAA2
        '
        Me.rbBitPackAA2.AutoSize = True
        Me.rbBitPackAA2.Location = New System.Drawing.Point(22, 91)
        Me.rbBitPackAA2.Name = "rbBitPackAA2"
        Me.rbBitPackAA2.Size = New System.Drawing.Size(159, 17)
        Me.rbBitPackAA2.TabIndex = 3
        Me.rbBitPackAA2.Text = "BitPack (Anti-Aliased, 2 bpp)"
        Me.rbBitPackAA2.UseVisualStyleBackColor = True
        '
        'rbBitPackNormal
        '
        Me.rbBitPackNormal.AutoSize = True
        Me.rbBitPackNormal.Location = New System.Drawing.Point(22, 68)
        Me.rbBitPackNormal.Name = "rbBitPackNormal"
        Me.rbBitPackNormal.Size = New System.Drawing.Size(104, 17)
        Me.rbBitPackNormal.TabIndex = 2
        Me.rbBitPackNormal.Text = "BitPack (Normal)"
        Me.rbBitPackNormal.UseVisualStyleBackColor = True
        '
        'rbMicrochip
        '
        Me.rbMicrochip.AutoSize = True
        Me.rbMicrochip.Checked = True
        Me.rbMicrochip.Location = New System.Drawing.Point(22, 24)
        Me.rbMicrochip.Name = "rbMicrochip"
        Me.rbMicrochip.Size = New System.Drawing.Size(113, 17)
        Me.rbMicrochip.TabIndex = 0
        Me.rbMicrochip.TabStop = True
        Me.rbMicrochip.Text = "Microchip AN1882"
        Me.rbMicrochip.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblHelp, Me.lblSeparator, Me.lblAbout})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 274)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(771, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 22
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblHelp
        '
        Me.lblHelp.IsLink = True
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(55, 17)
        Me.lblHelp.Text = "Help - F1"
        '
        'lblSeparator
        '
        Me.lblSeparator.Name = "lblSeparator"
        Me.lblSeparator.Size = New System.Drawing.Size(10, 17)
        Me.lblSeparator.Text = "|"
        '
        'lblAbout
        '
        Me.lblAbout.IsLink = True
        Me.lblAbout.Name = "lblAbout"
        Me.lblAbout.Size = New System.Drawing.Size(63, 17)
        Me.lblAbout.Text = "About - F2"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 296)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Unicode Font Generator v1.0"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picFontPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnChooseFont As System.Windows.Forms.Button
    Friend WithEvents picFontPreview As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCodePage As System.Windows.Forms.Label
    Friend WithEvents cmbCodePages As System.Windows.Forms.ComboBox
    Friend WithEvents chkExt As System.Windows.Forms.CheckBox
    Friend WithEvents chkASCII As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtChars As System.Windows.Forms.TextBox
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents txtFontPreview As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbFT800_L1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbBitPackAA3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbBitPackAA4 As System.Windows.Forms.RadioButton
    Friend WithEvents rbBitPackAA2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbBitPackNormal As System.Windows.Forms.RadioButton
    Friend WithEvents rbMicrochip As System.Windows.Forms.RadioButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblHelp As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblSeparator As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblAbout As System.Windows.Forms.ToolStripStatusLabel
End Class
