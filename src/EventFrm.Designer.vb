<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EventFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EventFrm))
        Me.ButtTest = New System.Windows.Forms.Button
        Me.ButtSave = New System.Windows.Forms.Button
        Me.ButtCan = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.TxtReminder = New System.Windows.Forms.TextBox
        Me.Cal1 = New System.Windows.Forms.MonthCalendar
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TxtDt = New System.Windows.Forms.TextBox
        Me.TxtTm = New System.Windows.Forms.TextBox
        Me.TxtAway = New System.Windows.Forms.TextBox
        Me.ListTm1 = New System.Windows.Forms.ListBox
        Me.ListTm2 = New System.Windows.Forms.ListBox
        Me.ListTm3 = New System.Windows.Forms.ListBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TxtMsg = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.AxAgent1 = New AxAgentObjects.AxAgent
        Me.CboAgent = New System.Windows.Forms.ComboBox
        Me.CboVia = New System.Windows.Forms.ComboBox
        Me.LabCharWave = New System.Windows.Forms.Label
        Me.TxtWave = New System.Windows.Forms.TextBox
        Me.LinkWave = New System.Windows.Forms.LinkLabel
        Me.FileDialog = New System.Windows.Forms.OpenFileDialog
        Me.LinkToday = New System.Windows.Forms.LinkLabel
        Me.LinkTomorrow = New System.Windows.Forms.LinkLabel
        Me.LinkTom2 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        CType(Me.AxAgent1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtTest
        '
        Me.ButtTest.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtTest.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtTest.Location = New System.Drawing.Point(454, 362)
        Me.ButtTest.Name = "ButtTest"
        Me.ButtTest.Size = New System.Drawing.Size(75, 23)
        Me.ButtTest.TabIndex = 0
        Me.ButtTest.Text = "&TEST"
        Me.ButtTest.UseVisualStyleBackColor = False
        '
        'ButtSave
        '
        Me.ButtSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtSave.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtSave.Location = New System.Drawing.Point(188, 405)
        Me.ButtSave.Name = "ButtSave"
        Me.ButtSave.Size = New System.Drawing.Size(75, 23)
        Me.ButtSave.TabIndex = 1
        Me.ButtSave.Text = "&SAVE"
        Me.ButtSave.UseVisualStyleBackColor = False
        '
        'ButtCan
        '
        Me.ButtCan.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtCan.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtCan.Location = New System.Drawing.Point(283, 405)
        Me.ButtCan.Name = "ButtCan"
        Me.ButtCan.Size = New System.Drawing.Size(75, 23)
        Me.ButtCan.TabIndex = 2
        Me.ButtCan.Text = "&CANCEL"
        Me.ButtCan.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Khaki
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "REMINDER:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtReminder
        '
        Me.TxtReminder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtReminder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtReminder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtReminder.Location = New System.Drawing.Point(90, 12)
        Me.TxtReminder.Name = "TxtReminder"
        Me.TxtReminder.Size = New System.Drawing.Size(373, 21)
        Me.TxtReminder.TabIndex = 1
        '
        'Cal1
        '
        Me.Cal1.Location = New System.Drawing.Point(15, 41)
        Me.Cal1.Name = "Cal1"
        Me.Cal1.ShowToday = False
        Me.Cal1.ShowTodayCircle = False
        Me.Cal1.TabIndex = 5
        Me.Cal1.TrailingForeColor = System.Drawing.SystemColors.Window
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Khaki
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(236, 147)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "DATE:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Khaki
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(236, 171)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 15)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "TIME:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Khaki
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(236, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "MINUTES AWAY:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtDt
        '
        Me.TxtDt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtDt.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDt.Location = New System.Drawing.Point(293, 144)
        Me.TxtDt.Name = "TxtDt"
        Me.TxtDt.ReadOnly = True
        Me.TxtDt.Size = New System.Drawing.Size(75, 21)
        Me.TxtDt.TabIndex = 9
        '
        'TxtTm
        '
        Me.TxtTm.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtTm.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTm.Location = New System.Drawing.Point(293, 168)
        Me.TxtTm.Name = "TxtTm"
        Me.TxtTm.ReadOnly = True
        Me.TxtTm.Size = New System.Drawing.Size(75, 21)
        Me.TxtTm.TabIndex = 10
        '
        'TxtAway
        '
        Me.TxtAway.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtAway.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtAway.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtAway.Location = New System.Drawing.Point(343, 43)
        Me.TxtAway.Name = "TxtAway"
        Me.TxtAway.Size = New System.Drawing.Size(41, 21)
        Me.TxtAway.TabIndex = 2
        '
        'ListTm1
        '
        Me.ListTm1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListTm1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTm1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ListTm1.FormattingEnabled = True
        Me.ListTm1.Items.AddRange(New Object() {"Hrs"})
        Me.ListTm1.Location = New System.Drawing.Point(396, 52)
        Me.ListTm1.Name = "ListTm1"
        Me.ListTm1.Size = New System.Drawing.Size(41, 158)
        Me.ListTm1.TabIndex = 12
        '
        'ListTm2
        '
        Me.ListTm2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListTm2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTm2.FormattingEnabled = True
        Me.ListTm2.Items.AddRange(New Object() {"Min"})
        Me.ListTm2.Location = New System.Drawing.Point(443, 52)
        Me.ListTm2.Name = "ListTm2"
        Me.ListTm2.Size = New System.Drawing.Size(41, 158)
        Me.ListTm2.TabIndex = 13
        '
        'ListTm3
        '
        Me.ListTm3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListTm3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListTm3.FormattingEnabled = True
        Me.ListTm3.Location = New System.Drawing.Point(490, 52)
        Me.ListTm3.Name = "ListTm3"
        Me.ListTm3.Size = New System.Drawing.Size(39, 28)
        Me.ListTm3.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(-3, 222)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(549, 1)
        Me.Label5.TabIndex = 15
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(-3, 392)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(549, 1)
        Me.Label6.TabIndex = 16
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Khaki
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 237)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 15)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "REMINDER MESSAGE:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtMsg
        '
        Me.TxtMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtMsg.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtMsg.Location = New System.Drawing.Point(148, 235)
        Me.TxtMsg.Multiline = True
        Me.TxtMsg.Name = "TxtMsg"
        Me.TxtMsg.Size = New System.Drawing.Size(381, 64)
        Me.TxtMsg.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Khaki
        Me.Label8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 317)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(130, 15)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "ALERT VIA:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AxAgent1
        '
        Me.AxAgent1.Enabled = True
        Me.AxAgent1.Location = New System.Drawing.Point(503, 172)
        Me.AxAgent1.Name = "AxAgent1"
        Me.AxAgent1.OcxState = CType(resources.GetObject("AxAgent1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxAgent1.Size = New System.Drawing.Size(32, 32)
        Me.AxAgent1.TabIndex = 22
        '
        'CboAgent
        '
        Me.CboAgent.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CboAgent.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboAgent.FormattingEnabled = True
        Me.CboAgent.Location = New System.Drawing.Point(148, 344)
        Me.CboAgent.Name = "CboAgent"
        Me.CboAgent.Size = New System.Drawing.Size(83, 23)
        Me.CboAgent.TabIndex = 23
        '
        'CboVia
        '
        Me.CboVia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CboVia.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboVia.FormattingEnabled = True
        Me.CboVia.Location = New System.Drawing.Point(148, 311)
        Me.CboVia.Name = "CboVia"
        Me.CboVia.Size = New System.Drawing.Size(139, 23)
        Me.CboVia.TabIndex = 24
        '
        'LabCharWave
        '
        Me.LabCharWave.BackColor = System.Drawing.Color.Khaki
        Me.LabCharWave.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabCharWave.Location = New System.Drawing.Point(12, 348)
        Me.LabCharWave.Name = "LabCharWave"
        Me.LabCharWave.Size = New System.Drawing.Size(130, 15)
        Me.LabCharWave.TabIndex = 27
        Me.LabCharWave.Text = "CHARACTER:"
        Me.LabCharWave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtWave
        '
        Me.TxtWave.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtWave.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtWave.Location = New System.Drawing.Point(148, 346)
        Me.TxtWave.Name = "TxtWave"
        Me.TxtWave.ReadOnly = True
        Me.TxtWave.Size = New System.Drawing.Size(264, 21)
        Me.TxtWave.TabIndex = 28
        Me.TxtWave.Visible = False
        '
        'LinkWave
        '
        Me.LinkWave.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LinkWave.AutoSize = True
        Me.LinkWave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkWave.LinkColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LinkWave.Location = New System.Drawing.Point(214, 367)
        Me.LinkWave.Name = "LinkWave"
        Me.LinkWave.Size = New System.Drawing.Size(118, 15)
        Me.LinkWave.TabIndex = 29
        Me.LinkWave.TabStop = True
        Me.LinkWave.Text = "Browse for wave file."
        '
        'FileDialog
        '
        Me.FileDialog.DefaultExt = "wav"
        Me.FileDialog.Filter = "*.wav|*.wav"
        Me.FileDialog.InitialDirectory = "C:"
        Me.FileDialog.RestoreDirectory = True
        Me.FileDialog.Title = "Browse for Wave files."
        '
        'LinkToday
        '
        Me.LinkToday.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LinkToday.AutoSize = True
        Me.LinkToday.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkToday.LinkColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LinkToday.Location = New System.Drawing.Point(236, 76)
        Me.LinkToday.Name = "LinkToday"
        Me.LinkToday.Size = New System.Drawing.Size(40, 15)
        Me.LinkToday.TabIndex = 30
        Me.LinkToday.TabStop = True
        Me.LinkToday.Text = "Today"
        '
        'LinkTomorrow
        '
        Me.LinkTomorrow.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LinkTomorrow.AutoSize = True
        Me.LinkTomorrow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkTomorrow.LinkColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LinkTomorrow.Location = New System.Drawing.Point(236, 91)
        Me.LinkTomorrow.Name = "LinkTomorrow"
        Me.LinkTomorrow.Size = New System.Drawing.Size(63, 15)
        Me.LinkTomorrow.TabIndex = 31
        Me.LinkTomorrow.TabStop = True
        Me.LinkTomorrow.Text = "Tomorrow"
        '
        'LinkTom2
        '
        Me.LinkTom2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LinkTom2.AutoSize = True
        Me.LinkTom2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkTom2.LinkColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LinkTom2.Location = New System.Drawing.Point(236, 106)
        Me.LinkTom2.Name = "LinkTom2"
        Me.LinkTom2.Size = New System.Drawing.Size(83, 15)
        Me.LinkTom2.TabIndex = 32
        Me.LinkTom2.TabStop = True
        Me.LinkTom2.Text = "Tomorrow + 1"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.LinkColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LinkLabel1.Location = New System.Drawing.Point(402, 35)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(26, 15)
        Me.LinkLabel1.TabIndex = 33
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Hrs"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.LinkColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.LinkLabel2.Location = New System.Drawing.Point(447, 35)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(28, 15)
        Me.LinkLabel2.TabIndex = 34
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Min"
        '
        'EventFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(547, 437)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.LinkTom2)
        Me.Controls.Add(Me.LinkTomorrow)
        Me.Controls.Add(Me.LinkToday)
        Me.Controls.Add(Me.LinkWave)
        Me.Controls.Add(Me.TxtWave)
        Me.Controls.Add(Me.LabCharWave)
        Me.Controls.Add(Me.CboVia)
        Me.Controls.Add(Me.CboAgent)
        Me.Controls.Add(Me.AxAgent1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TxtMsg)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ListTm3)
        Me.Controls.Add(Me.ListTm2)
        Me.Controls.Add(Me.ListTm1)
        Me.Controls.Add(Me.TxtAway)
        Me.Controls.Add(Me.TxtTm)
        Me.Controls.Add(Me.TxtDt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Cal1)
        Me.Controls.Add(Me.TxtReminder)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtCan)
        Me.Controls.Add(Me.ButtSave)
        Me.Controls.Add(Me.ButtTest)
        Me.Name = "EventFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EventFrm"
        CType(Me.AxAgent1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtTest As System.Windows.Forms.Button
    Friend WithEvents ButtSave As System.Windows.Forms.Button
    Friend WithEvents ButtCan As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtReminder As System.Windows.Forms.TextBox
    Friend WithEvents Cal1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtDt As System.Windows.Forms.TextBox
    Friend WithEvents TxtTm As System.Windows.Forms.TextBox
    Friend WithEvents TxtAway As System.Windows.Forms.TextBox
    Friend WithEvents ListTm1 As System.Windows.Forms.ListBox
    Friend WithEvents ListTm2 As System.Windows.Forms.ListBox
    Friend WithEvents ListTm3 As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtMsg As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents AxAgent1 As AxAgentObjects.AxAgent
    Friend WithEvents CboAgent As System.Windows.Forms.ComboBox
    Friend WithEvents CboVia As System.Windows.Forms.ComboBox
    Friend WithEvents LabCharWave As System.Windows.Forms.Label
    Friend WithEvents TxtWave As System.Windows.Forms.TextBox
    Friend WithEvents LinkWave As System.Windows.Forms.LinkLabel
    Friend WithEvents FileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LinkToday As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkTomorrow As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkTom2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
End Class
