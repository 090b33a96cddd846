<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpTa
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
        Me.List1 = New System.Windows.Forms.ListBox
        Me.Lab1 = New System.Windows.Forms.Label
        Me.TxtBrand = New System.Windows.Forms.TextBox
        Me.TxtReq = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ButtSubmit = New System.Windows.Forms.Button
        Me.LabMsg = New System.Windows.Forms.Label
        Me.TxtUsage = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.ButtCancel = New System.Windows.Forms.Button
        Me.LinkEmail = New System.Windows.Forms.LinkLabel
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'List1
        '
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.List1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.List1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List1.FormattingEnabled = True
        Me.List1.ItemHeight = 14
        Me.List1.Items.AddRange(New Object() {"", "Usage Notes", "Links to Related Sites", "Setup Color Scheme", "Email Suggestions", "Register WikAlarm", "About WikAlarm", "Exit Menu"})
        Me.List1.Location = New System.Drawing.Point(75, 47)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(198, 114)
        Me.List1.TabIndex = 43
        '
        'Lab1
        '
        Me.Lab1.BackColor = System.Drawing.Color.White
        Me.Lab1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lab1.Location = New System.Drawing.Point(12, 13)
        Me.Lab1.Name = "Lab1"
        Me.Lab1.Size = New System.Drawing.Size(261, 22)
        Me.Lab1.TabIndex = 42
        Me.Lab1.Text = "DoubleClick on one of the selections below:"
        Me.Lab1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtBrand
        '
        Me.TxtBrand.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtBrand.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBrand.Location = New System.Drawing.Point(192, 204)
        Me.TxtBrand.Name = "TxtBrand"
        Me.TxtBrand.Size = New System.Drawing.Size(73, 21)
        Me.TxtBrand.TabIndex = 47
        Me.TxtBrand.Visible = False
        '
        'TxtReq
        '
        Me.TxtReq.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtReq.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtReq.Location = New System.Drawing.Point(193, 179)
        Me.TxtReq.Name = "TxtReq"
        Me.TxtReq.ReadOnly = True
        Me.TxtReq.Size = New System.Drawing.Size(73, 21)
        Me.TxtReq.TabIndex = 46
        Me.TxtReq.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Khaki
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(71, 206)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 15)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "ENTER BRAND #:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Khaki
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(68, 181)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 15)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "BRAND REQUEST #:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label2.Visible = False
        '
        'ButtSubmit
        '
        Me.ButtSubmit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtSubmit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtSubmit.Location = New System.Drawing.Point(83, 234)
        Me.ButtSubmit.Name = "ButtSubmit"
        Me.ButtSubmit.Size = New System.Drawing.Size(75, 23)
        Me.ButtSubmit.TabIndex = 48
        Me.ButtSubmit.Text = "&SUBMIT"
        Me.ButtSubmit.UseVisualStyleBackColor = False
        Me.ButtSubmit.Visible = False
        '
        'LabMsg
        '
        Me.LabMsg.BackColor = System.Drawing.Color.White
        Me.LabMsg.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabMsg.Location = New System.Drawing.Point(43, 268)
        Me.LabMsg.Name = "LabMsg"
        Me.LabMsg.Size = New System.Drawing.Size(261, 22)
        Me.LabMsg.TabIndex = 49
        Me.LabMsg.Text = "DoubleClick on one of the selections below:"
        Me.LabMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabMsg.Visible = False
        '
        'TxtUsage
        '
        Me.TxtUsage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtUsage.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtUsage.Location = New System.Drawing.Point(289, 22)
        Me.TxtUsage.Multiline = True
        Me.TxtUsage.Name = "TxtUsage"
        Me.TxtUsage.ReadOnly = True
        Me.TxtUsage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TxtUsage.Size = New System.Drawing.Size(173, 26)
        Me.TxtUsage.TabIndex = 50
        Me.TxtUsage.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LinkLabel7)
        Me.Panel1.Controls.Add(Me.LinkLabel6)
        Me.Panel1.Controls.Add(Me.LinkLabel5)
        Me.Panel1.Controls.Add(Me.LinkLabel4)
        Me.Panel1.Controls.Add(Me.LinkLabel3)
        Me.Panel1.Controls.Add(Me.LinkLabel2)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Location = New System.Drawing.Point(310, 111)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(78, 181)
        Me.Panel1.TabIndex = 51
        Me.Panel1.Visible = False
        '
        'LinkLabel7
        '
        Me.LinkLabel7.AutoSize = True
        Me.LinkLabel7.Location = New System.Drawing.Point(4, 117)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(256, 13)
        Me.LinkLabel7.TabIndex = 6
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Text = "FREE CHARACTER DOWNLOADS (Bellcraft Tech.)"
        '
        'LinkLabel6
        '
        Me.LinkLabel6.AutoSize = True
        Me.LinkLabel6.Location = New System.Drawing.Point(3, 94)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(201, 13)
        Me.LinkLabel6.TabIndex = 5
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = "WIKIPEDIA MICROSOFT AGENT PAGE"
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.Location = New System.Drawing.Point(3, 74)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(207, 13)
        Me.LinkLabel5.TabIndex = 4
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "THE AGENT RING DIAGNOSTICS PAGE"
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.Location = New System.Drawing.Point(3, 56)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(166, 13)
        Me.LinkLabel4.TabIndex = 3
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "THE AGENT RING HOME PAGE"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(3, 42)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(193, 13)
        Me.LinkLabel3.TabIndex = 2
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "MICROSOFT'S AGENT DOWNLOADS"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(3, 29)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(186, 13)
        Me.LinkLabel2.TabIndex = 1
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "MICROSOFT'S AGENT HOME PAGE"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(3, 16)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(92, 13)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "VENDOR SOFTWARE"
        '
        'ButtCancel
        '
        Me.ButtCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtCancel.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtCancel.Location = New System.Drawing.Point(174, 234)
        Me.ButtCancel.Name = "ButtCancel"
        Me.ButtCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtCancel.TabIndex = 52
        Me.ButtCancel.Text = "&CANCEL"
        Me.ButtCancel.UseVisualStyleBackColor = False
        Me.ButtCancel.Visible = False
        '
        'LinkEmail
        '
        Me.LinkEmail.AutoSize = True
        Me.LinkEmail.Location = New System.Drawing.Point(9, 296)
        Me.LinkEmail.Name = "LinkEmail"
        Me.LinkEmail.Size = New System.Drawing.Size(201, 13)
        Me.LinkEmail.TabIndex = 53
        Me.LinkEmail.TabStop = True
        Me.LinkEmail.Text = "SEND AN EMAIL TO  svc@vendor.example "
        Me.LinkEmail.Visible = False
        '
        'HelpTa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 318)
        Me.Controls.Add(Me.LinkEmail)
        Me.Controls.Add(Me.ButtCancel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TxtUsage)
        Me.Controls.Add(Me.LabMsg)
        Me.Controls.Add(Me.ButtSubmit)
        Me.Controls.Add(Me.TxtBrand)
        Me.Controls.Add(Me.TxtReq)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.Lab1)
        Me.Name = "HelpTa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Help Menu"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents List1 As System.Windows.Forms.ListBox
    Friend WithEvents Lab1 As System.Windows.Forms.Label
    Friend WithEvents TxtBrand As System.Windows.Forms.TextBox
    Friend WithEvents TxtReq As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtSubmit As System.Windows.Forms.Button
    Friend WithEvents LabMsg As System.Windows.Forms.Label
    Friend WithEvents TxtUsage As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtCancel As System.Windows.Forms.Button
    Friend WithEvents LinkEmail As System.Windows.Forms.LinkLabel
End Class
