<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExport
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
        Me.CharMap1 = New UnicodeFontGenerator.CharMap()
        Me.btnSaveBitmaps = New System.Windows.Forms.Button()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CharMap1
        '
        Me.CharMap1.CharCount = 256
        Me.CharMap1.CodePage = 1250
        Me.CharMap1.Editable = True
        Me.CharMap1.Location = New System.Drawing.Point(11, 2)
        Me.CharMap1.Name = "CharMap1"
        Me.CharMap1.Size = New System.Drawing.Size(545, 504)
        Me.CharMap1.TabIndex = 0
        '
        'btnSaveBitmaps
        '
        Me.btnSaveBitmaps.Image = My.Resources.Resources.floppy_disk
        Me.btnSaveBitmaps.Location = New System.Drawing.Point(41, 512)
        Me.btnSaveBitmaps.Name = "btnSaveBitmaps"
        Me.btnSaveBitmaps.Size = New System.Drawing.Size(121, 31)
        Me.btnSaveBitmaps.TabIndex = 4
        Me.btnSaveBitmaps.Text = "Save Bitmaps"
        Me.btnSaveBitmaps.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaveBitmaps.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSaveBitmaps.UseVisualStyleBackColor = True
        '
        'btnGenerate
        '
        Me.btnGenerate.Image = My.Resources.Resources.code_c2
        Me.btnGenerate.Location = New System.Drawing.Point(419, 512)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(121, 31)
        Me.btnGenerate.TabIndex = 3
        Me.btnGenerate.Text = "Generate Code"
        Me.btnGenerate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGenerate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'frmExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 553)
        Me.Controls.Add(Me.btnSaveBitmaps)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.CharMap1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExport"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CharMap1 As CharMap
    Friend WithEvents btnSaveBitmaps As System.Windows.Forms.Button
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
End Class
