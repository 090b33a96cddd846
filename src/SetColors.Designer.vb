<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetColors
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.DGrid = New System.Windows.Forms.DataGridView
        Me.Txt2 = New System.Windows.Forms.TextBox
        Me.Txt1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Link1 = New System.Windows.Forms.LinkLabel
        Me.Link2 = New System.Windows.Forms.LinkLabel
        Me.Link3 = New System.Windows.Forms.LinkLabel
        Me.Label6 = New System.Windows.Forms.Label
        Me.ButtCan = New System.Windows.Forms.Button
        Me.ButtSave = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.LinkColor = New System.Windows.Forms.LinkLabel
        Me.ColorDialog = New System.Windows.Forms.ColorDialog
        Me.List1 = New System.Windows.Forms.ListBox
        CType(Me.DGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGrid
        '
        Me.DGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.DGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGrid.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Khaki
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.Desktop
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.DGrid.Location = New System.Drawing.Point(216, 12)
        Me.DGrid.Name = "DGrid"
        Me.DGrid.ReadOnly = True
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.DarkKhaki
        Me.DGrid.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGrid.Size = New System.Drawing.Size(441, 221)
        Me.DGrid.TabIndex = 5
        '
        'Txt2
        '
        Me.Txt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txt2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt2.Location = New System.Drawing.Point(347, 282)
        Me.Txt2.Name = "Txt2"
        Me.Txt2.ReadOnly = True
        Me.Txt2.Size = New System.Drawing.Size(210, 21)
        Me.Txt2.TabIndex = 14
        Me.Txt2.Text = "SAMPLE TEXT ENTRY"
        '
        'Txt1
        '
        Me.Txt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txt1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt1.Location = New System.Drawing.Point(347, 258)
        Me.Txt1.Name = "Txt1"
        Me.Txt1.ReadOnly = True
        Me.Txt1.Size = New System.Drawing.Size(210, 21)
        Me.Txt1.TabIndex = 13
        Me.Txt1.Text = "SAMPLE TEXT ENTRY"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(224, 284)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 15)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "SAMPLE LABEL:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(224, 260)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "SAMPLE LABEL:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Link1
        '
        Me.Link1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Link1.AutoSize = True
        Me.Link1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Link1.LinkColor = System.Drawing.Color.White
        Me.Link1.Location = New System.Drawing.Point(263, 310)
        Me.Link1.Name = "Link1"
        Me.Link1.Size = New System.Drawing.Size(174, 15)
        Me.Link1.TabIndex = 33
        Me.Link1.TabStop = True
        Me.Link1.Text = "This is a sample of a Test Link."
        '
        'Link2
        '
        Me.Link2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Link2.AutoSize = True
        Me.Link2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Link2.LinkColor = System.Drawing.Color.White
        Me.Link2.Location = New System.Drawing.Point(263, 325)
        Me.Link2.Name = "Link2"
        Me.Link2.Size = New System.Drawing.Size(174, 15)
        Me.Link2.TabIndex = 34
        Me.Link2.TabStop = True
        Me.Link2.Text = "This is a sample of a Test Link."
        '
        'Link3
        '
        Me.Link3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Link3.AutoSize = True
        Me.Link3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Link3.LinkColor = System.Drawing.Color.White
        Me.Link3.Location = New System.Drawing.Point(263, 340)
        Me.Link3.Name = "Link3"
        Me.Link3.Size = New System.Drawing.Size(174, 15)
        Me.Link3.TabIndex = 35
        Me.Link3.TabStop = True
        Me.Link3.Text = "This is a sample of a Test Link."
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(1, 374)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(669, 1)
        Me.Label6.TabIndex = 38
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ButtCan
        '
        Me.ButtCan.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtCan.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtCan.Location = New System.Drawing.Point(339, 387)
        Me.ButtCan.Name = "ButtCan"
        Me.ButtCan.Size = New System.Drawing.Size(75, 23)
        Me.ButtCan.TabIndex = 37
        Me.ButtCan.Text = "&CANCEL"
        Me.ButtCan.UseVisualStyleBackColor = False
        '
        'ButtSave
        '
        Me.ButtSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtSave.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtSave.Location = New System.Drawing.Point(244, 387)
        Me.ButtSave.Name = "ButtSave"
        Me.ButtSave.Size = New System.Drawing.Size(75, 23)
        Me.ButtSave.TabIndex = 36
        Me.ButtSave.Text = "&SAVE"
        Me.ButtSave.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(198, 48)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Click on one of the features in the list below, then click on the 'Select Color' " & _
            "link."
        '
        'LinkColor
        '
        Me.LinkColor.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LinkColor.AutoSize = True
        Me.LinkColor.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.LinkColor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkColor.LinkColor = System.Drawing.SystemColors.ControlText
        Me.LinkColor.Location = New System.Drawing.Point(76, 214)
        Me.LinkColor.Name = "LinkColor"
        Me.LinkColor.Size = New System.Drawing.Size(73, 15)
        Me.LinkColor.TabIndex = 42
        Me.LinkColor.TabStop = True
        Me.LinkColor.Text = "Select Color"
        Me.LinkColor.VisitedLinkColor = System.Drawing.Color.Black
        '
        'List1
        '
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.List1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.List1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List1.FormattingEnabled = True
        Me.List1.Items.AddRange(New Object() {"Desktop", "Grid Row Color", "Grid Alternating Row Color", "Grid Text Color", "Label Background", "Label Text", "Text Entrybox Background", "Text Entrybox Text", "Link Color", "Restore Defaults"})
        Me.List1.Location = New System.Drawing.Point(12, 71)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(198, 132)
        Me.List1.TabIndex = 41
        '
        'SetColors
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(669, 422)
        Me.Controls.Add(Me.LinkColor)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ButtCan)
        Me.Controls.Add(Me.ButtSave)
        Me.Controls.Add(Me.Link3)
        Me.Controls.Add(Me.Link2)
        Me.Controls.Add(Me.Link1)
        Me.Controls.Add(Me.Txt2)
        Me.Controls.Add(Me.Txt1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DGrid)
        Me.Name = "SetColors"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set Colors"
        CType(Me.DGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Txt2 As System.Windows.Forms.TextBox
    Friend WithEvents Txt1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Link1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Link2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Link3 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ButtCan As System.Windows.Forms.Button
    Friend WithEvents ButtSave As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LinkColor As System.Windows.Forms.LinkLabel
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents List1 As System.Windows.Forms.ListBox
End Class
