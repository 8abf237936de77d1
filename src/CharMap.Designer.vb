<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CharMap
    Inherits System.Windows.Forms.UserControl

    'UserControl přepisuje metodu Dispose k vyčištění seznamu součástí.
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

    'Požadováno návrháři Windows Form
    Private components As System.ComponentModel.IContainer

    'POZNÁMKA: Tato rutina je požadována Návrhářem Windows Form
    'Je možné upravit ji v Návrháři Windows Form. 
    'Neupravujte ji v editoru kódu.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTemplateMap = New System.Windows.Forms.Label()
        Me.lblTemplateAddress = New System.Windows.Forms.Label()
        Me.VBar = New System.Windows.Forms.VScrollBar()
        Me.SuspendLayout()
        '
        'lblTemplateMap
        '
        Me.lblTemplateMap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTemplateMap.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblTemplateMap.Location = New System.Drawing.Point(383, 399)
        Me.lblTemplateMap.Name = "lblTemplateMap"
        Me.lblTemplateMap.Size = New System.Drawing.Size(30, 30)
        Me.lblTemplateMap.TabIndex = 0
        Me.lblTemplateMap.Text = "A"
        Me.lblTemplateMap.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTemplateMap.Visible = False
        '
        'lblTemplateAddress
        '
        Me.lblTemplateAddress.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblTemplateAddress.Location = New System.Drawing.Point(347, 399)
        Me.lblTemplateAddress.Name = "lblTemplateAddress"
        Me.lblTemplateAddress.Size = New System.Drawing.Size(30, 30)
        Me.lblTemplateAddress.TabIndex = 1
        Me.lblTemplateAddress.Text = "00"
        Me.lblTemplateAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTemplateAddress.Visible = False
        '
        'VBar
        '
        Me.VBar.LargeChange = 1
        Me.VBar.Location = New System.Drawing.Point(436, 15)
        Me.VBar.Maximum = 0
        Me.VBar.Name = "VBar"
        Me.VBar.Size = New System.Drawing.Size(27, 413)
        Me.VBar.TabIndex = 2
        '
        'CharMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.VBar)
        Me.Controls.Add(Me.lblTemplateAddress)
        Me.Controls.Add(Me.lblTemplateMap)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Name = "CharMap"
        Me.Size = New System.Drawing.Size(464, 464)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblTemplateMap As System.Windows.Forms.Label
    Friend WithEvents lblTemplateAddress As System.Windows.Forms.Label
    Friend WithEvents VBar As System.Windows.Forms.VScrollBar
End Class
