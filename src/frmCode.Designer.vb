<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCode))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabC = New System.Windows.Forms.TabPage()
        Me.txtC = New System.Windows.Forms.TextBox()
        Me.tabB = New System.Windows.Forms.TabPage()
        Me.txtB = New System.Windows.Forms.TextBox()
        Me.tabP = New System.Windows.Forms.TabPage()
        Me.txtP = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCopy = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.tabC.SuspendLayout()
        Me.tabB.SuspendLayout()
        Me.tabP.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabC)
        Me.TabControl1.Controls.Add(Me.tabB)
        Me.TabControl1.Controls.Add(Me.tabP)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(982, 460)
        Me.TabControl1.TabIndex = 3
        '
        'tabC
        '
        Me.tabC.Controls.Add(Me.txtC)
        Me.tabC.ImageIndex = 0
        Me.tabC.Location = New System.Drawing.Point(4, 39)
        Me.tabC.Name = "tabC"
        Me.tabC.Padding = New System.Windows.Forms.Padding(3)
        Me.tabC.Size = New System.Drawing.Size(974, 417)
        Me.tabC.TabIndex = 0
        Me.tabC.Text = "mikroC"
        Me.tabC.UseVisualStyleBackColor = True
        '
        'txtC
        '
        Me.txtC.BackColor = System.Drawing.SystemColors.Window
        Me.txtC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtC.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtC.Location = New System.Drawing.Point(3, 3)
        Me.txtC.Multiline = True
        Me.txtC.Name = "txtC"
        Me.txtC.ReadOnly = True
        Me.txtC.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtC.Size = New System.Drawing.Size(968, 411)
        Me.txtC.TabIndex = 0
        Me.txtC.WordWrap = False
        '
        'tabB
        '
        Me.tabB.Controls.Add(Me.txtB)
        Me.tabB.ImageIndex = 1
        Me.tabB.Location = New System.Drawing.Point(4, 39)
        Me.tabB.Name = "tabB"
        Me.tabB.Padding = New System.Windows.Forms.Padding(3)
        Me.tabB.Size = New System.Drawing.Size(974, 464)
        Me.tabB.TabIndex = 1
        Me.tabB.Text = "mikroBasic"
        Me.tabB.UseVisualStyleBackColor = True
        '
        'txtB
        '
        Me.txtB.BackColor = System.Drawing.SystemColors.Window
        Me.txtB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtB.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtB.Location = New System.Drawing.Point(3, 3)
        Me.txtB.Multiline = True
        Me.txtB.Name = "txtB"
        Me.txtB.ReadOnly = True
        Me.txtB.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtB.Size = New System.Drawing.Size(968, 458)
        Me.txtB.TabIndex = 1
        Me.txtB.WordWrap = False
        '
        'tabP
        '
        Me.tabP.Controls.Add(Me.txtP)
        Me.tabP.ImageIndex = 2
        Me.tabP.Location = New System.Drawing.Point(4, 39)
        Me.tabP.Name = "tabP"
        Me.tabP.Padding = New System.Windows.Forms.Padding(3)
        Me.tabP.Size = New System.Drawing.Size(974, 464)
        Me.tabP.TabIndex = 3
        Me.tabP.Text = "mikroPascal"
        Me.tabP.UseVisualStyleBackColor = True
        '
        'txtP
        '
        Me.txtP.BackColor = System.Drawing.SystemColors.Window
        Me.txtP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtP.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtP.Location = New System.Drawing.Point(3, 3)
        Me.txtP.Multiline = True
        Me.txtP.Name = "txtP"
        Me.txtP.ReadOnly = True
        Me.txtP.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtP.Size = New System.Drawing.Size(968, 458)
        Me.txtP.TabIndex = 0
        Me.txtP.WordWrap = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "mikroC.ico")
        Me.ImageList1.Images.SetKeyName(1, "mikroBasic.ico")
        Me.ImageList1.Images.SetKeyName(2, "mikroPascal.ico")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.btnCopy)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 460)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(982, 47)
        Me.Panel1.TabIndex = 5
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Image = My.Resources.Resources.delete
        Me.btnClose.Location = New System.Drawing.Point(898, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(79, 29)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = " Close"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Image = My.Resources.Resources.floppy_disk
        Me.btnSave.Location = New System.Drawing.Point(813, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(79, 29)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = " Save"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnCopy
        '
        Me.btnCopy.Image = My.Resources.Resources.clipboard
        Me.btnCopy.Location = New System.Drawing.Point(12, 6)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(128, 29)
        Me.btnCopy.TabIndex = 2
        Me.btnCopy.Text = " Copy To Clipboard"
        Me.btnCopy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCopy.UseVisualStyleBackColor = True
        '
        'frmCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(982, 507)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Name = "frmCode"
        Me.Text = "Code"
        Me.TabControl1.ResumeLayout(False)
        Me.tabC.ResumeLayout(False)
        Me.tabC.PerformLayout()
        Me.tabB.ResumeLayout(False)
        Me.tabB.PerformLayout()
        Me.tabP.ResumeLayout(False)
        Me.tabP.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabC As System.Windows.Forms.TabPage
    Friend WithEvents txtC As System.Windows.Forms.TextBox
    Friend WithEvents tabB As System.Windows.Forms.TabPage
    Friend WithEvents txtB As System.Windows.Forms.TextBox
    Friend WithEvents tabP As System.Windows.Forms.TabPage
    Friend WithEvents txtP As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCopy As System.Windows.Forms.Button
End Class
