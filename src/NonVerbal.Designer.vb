<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NonVerbal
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NonVerbal))
        Me.LabNvMsg = New System.Windows.Forms.Label
        Me.ButtSnooze = New System.Windows.Forms.Button
        Me.ButtClose = New System.Windows.Forms.Button
        Me.CboSnoozeMin = New System.Windows.Forms.ComboBox
        Me.LabSnooze = New System.Windows.Forms.Label
        Me.LabWave = New System.Windows.Forms.Label
        Me.LabAgent = New System.Windows.Forms.Label
        Me.AxAgent1 = New AxAgentObjects.AxAgent
        Me.TxtSpeak = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.AxAgent1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabNvMsg
        '
        Me.LabNvMsg.BackColor = System.Drawing.Color.Khaki
        Me.LabNvMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabNvMsg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.LabNvMsg.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabNvMsg.Location = New System.Drawing.Point(-2, -4)
        Me.LabNvMsg.Name = "LabNvMsg"
        Me.LabNvMsg.Size = New System.Drawing.Size(379, 236)
        Me.LabNvMsg.TabIndex = 9
        Me.LabNvMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtSnooze
        '
        Me.ButtSnooze.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtSnooze.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtSnooze.Location = New System.Drawing.Point(98, 243)
        Me.ButtSnooze.Name = "ButtSnooze"
        Me.ButtSnooze.Size = New System.Drawing.Size(75, 23)
        Me.ButtSnooze.TabIndex = 10
        Me.ButtSnooze.Text = "&SNOOZE"
        Me.ButtSnooze.UseVisualStyleBackColor = False
        '
        'ButtClose
        '
        Me.ButtClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ButtClose.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtClose.Location = New System.Drawing.Point(196, 243)
        Me.ButtClose.Name = "ButtClose"
        Me.ButtClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtClose.TabIndex = 11
        Me.ButtClose.Text = "&CLOSE"
        Me.ButtClose.UseVisualStyleBackColor = False
        '
        'CboSnoozeMin
        '
        Me.CboSnoozeMin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CboSnoozeMin.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CboSnoozeMin.FormattingEnabled = True
        Me.CboSnoozeMin.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "10", "15", "20", "25", "30", "45", "60"})
        Me.CboSnoozeMin.Location = New System.Drawing.Point(134, 243)
        Me.CboSnoozeMin.Name = "CboSnoozeMin"
        Me.CboSnoozeMin.Size = New System.Drawing.Size(41, 23)
        Me.CboSnoozeMin.TabIndex = 28
        Me.CboSnoozeMin.Visible = False
        '
        'LabSnooze
        '
        Me.LabSnooze.BackColor = System.Drawing.Color.Khaki
        Me.LabSnooze.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabSnooze.Location = New System.Drawing.Point(12, 246)
        Me.LabSnooze.Name = "LabSnooze"
        Me.LabSnooze.Size = New System.Drawing.Size(116, 15)
        Me.LabSnooze.TabIndex = 27
        Me.LabSnooze.Text = "SNOOZE MINUTES:"
        Me.LabSnooze.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabSnooze.Visible = False
        '
        'LabWave
        '
        Me.LabWave.BackColor = System.Drawing.Color.Khaki
        Me.LabWave.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabWave.Location = New System.Drawing.Point(247, 195)
        Me.LabWave.Name = "LabWave"
        Me.LabWave.Size = New System.Drawing.Size(116, 15)
        Me.LabWave.TabIndex = 29
        Me.LabWave.Text = "Wave Filename"
        Me.LabWave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabWave.Visible = False
        '
        'LabAgent
        '
        Me.LabAgent.BackColor = System.Drawing.Color.Khaki
        Me.LabAgent.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabAgent.Location = New System.Drawing.Point(247, 180)
        Me.LabAgent.Name = "LabAgent"
        Me.LabAgent.Size = New System.Drawing.Size(116, 15)
        Me.LabAgent.TabIndex = 30
        Me.LabAgent.Text = "AgentNum"
        Me.LabAgent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabAgent.Visible = False
        '
        'AxAgent1
        '
        Me.AxAgent1.Enabled = True
        Me.AxAgent1.Location = New System.Drawing.Point(331, 127)
        Me.AxAgent1.Name = "AxAgent1"
        Me.AxAgent1.OcxState = CType(resources.GetObject("AxAgent1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxAgent1.Size = New System.Drawing.Size(32, 32)
        Me.AxAgent1.TabIndex = 31
        '
        'TxtSpeak
        '
        Me.TxtSpeak.BackColor = System.Drawing.Color.Khaki
        Me.TxtSpeak.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSpeak.Location = New System.Drawing.Point(247, 164)
        Me.TxtSpeak.Name = "TxtSpeak"
        Me.TxtSpeak.Size = New System.Drawing.Size(116, 15)
        Me.TxtSpeak.TabIndex = 32
        Me.TxtSpeak.Text = "txtSpeak"
        Me.TxtSpeak.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TxtSpeak.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 15000
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Khaki
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(81, 213)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(149, 15)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Show Agent actions - Label "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Visible = False
        '
        'NonVerbal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Navy
        Me.ClientSize = New System.Drawing.Size(375, 276)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtSpeak)
        Me.Controls.Add(Me.AxAgent1)
        Me.Controls.Add(Me.LabAgent)
        Me.Controls.Add(Me.LabWave)
        Me.Controls.Add(Me.CboSnoozeMin)
        Me.Controls.Add(Me.LabSnooze)
        Me.Controls.Add(Me.ButtClose)
        Me.Controls.Add(Me.ButtSnooze)
        Me.Controls.Add(Me.LabNvMsg)
        Me.Name = "NonVerbal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reminder"
        CType(Me.AxAgent1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabNvMsg As System.Windows.Forms.Label
    Friend WithEvents ButtSnooze As System.Windows.Forms.Button
    Friend WithEvents ButtClose As System.Windows.Forms.Button
    Friend WithEvents CboSnoozeMin As System.Windows.Forms.ComboBox
    Friend WithEvents LabSnooze As System.Windows.Forms.Label
    Friend WithEvents LabWave As System.Windows.Forms.Label
    Friend WithEvents LabAgent As System.Windows.Forms.Label
    Friend WithEvents AxAgent1 As AxAgentObjects.AxAgent
    Friend WithEvents TxtSpeak As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
