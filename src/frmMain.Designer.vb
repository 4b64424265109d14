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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdPing = New System.Windows.Forms.Button()
        Me.lstGoodList = New System.Windows.Forms.ListView()
        Me.ReturnAddress = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.AverageTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.LastStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Count = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DateStamp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblAddress = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblRoundTrip = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblLineCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cboRetries = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdStop = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cboTimeOut = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblAvTime = New System.Windows.Forms.Label()
        Me.lblGoodCount = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblBadCount = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblAvBadCount = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblAvGoodCount = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboAddress = New System.Windows.Forms.ComboBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkSaveToLog = New System.Windows.Forms.CheckBox()
        Me.cmdClearList = New System.Windows.Forms.Button()
        Me.chkOnlyLogError = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Time_Lapse = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Address"
        '
        'cmdPing
        '
        Me.cmdPing.Location = New System.Drawing.Point(442, 15)
        Me.cmdPing.Name = "cmdPing"
        Me.cmdPing.Size = New System.Drawing.Size(174, 57)
        Me.cmdPing.TabIndex = 5
        Me.cmdPing.Text = "Start Ping"
        Me.cmdPing.UseVisualStyleBackColor = True
        '
        'lstGoodList
        '
        Me.lstGoodList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ReturnAddress, Me.AverageTime, Me.LastStatus, Me.Count, Me.DateStamp, Me.Time_Lapse})
        Me.lstGoodList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstGoodList.FullRowSelect = True
        Me.lstGoodList.HideSelection = False
        Me.lstGoodList.Location = New System.Drawing.Point(0, 0)
        Me.lstGoodList.Name = "lstGoodList"
        Me.lstGoodList.Size = New System.Drawing.Size(636, 177)
        Me.lstGoodList.TabIndex = 6
        Me.lstGoodList.UseCompatibleStateImageBehavior = False
        Me.lstGoodList.View = System.Windows.Forms.View.Details
        '
        'ReturnAddress
        '
        Me.ReturnAddress.Text = "Return Address"
        Me.ReturnAddress.Width = 196
        '
        'AverageTime
        '
        Me.AverageTime.Text = "Av.Time"
        Me.AverageTime.Width = 61
        '
        'LastStatus
        '
        Me.LastStatus.Text = "Status"
        Me.LastStatus.Width = 116
        '
        'Count
        '
        Me.Count.Text = "Count"
        Me.Count.Width = 52
        '
        'DateStamp
        '
        Me.DateStamp.Text = "Last Touched"
        Me.DateStamp.Width = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.lblAddress, Me.lblRoundTrip, Me.lblStatus, Me.ToolStripStatusLabel3, Me.lblCount, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel5, Me.lblLineCount})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 346)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(636, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(71, 17)
        Me.ToolStripStatusLabel1.Text = "Last Activity"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel2.Text = "|"
        '
        'lblAddress
        '
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(49, 17)
        Me.lblAddress.Text = "Address"
        '
        'lblRoundTrip
        '
        Me.lblRoundTrip.Name = "lblRoundTrip"
        Me.lblRoundTrip.Size = New System.Drawing.Size(33, 17)
        Me.lblRoundTrip.Text = "Time"
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(39, 17)
        Me.lblStatus.Text = "Status"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel3.Text = "|"
        '
        'lblCount
        '
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(40, 17)
        Me.lblCount.Text = "Count"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(10, 17)
        Me.ToolStripStatusLabel4.Text = "|"
        Me.ToolStripStatusLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(68, 17)
        Me.ToolStripStatusLabel5.Text = "Line Count:"
        '
        'lblLineCount
        '
        Me.lblLineCount.Name = "lblLineCount"
        Me.lblLineCount.Size = New System.Drawing.Size(13, 17)
        Me.lblLineCount.Text = "0"
        '
        'cboRetries
        '
        Me.cboRetries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRetries.FormattingEnabled = True
        Me.cboRetries.Items.AddRange(New Object() {"5", "10", "50", "100", "500", "24 hours", "1 Week", "1 Month"})
        Me.cboRetries.Location = New System.Drawing.Point(202, 70)
        Me.cboRetries.Name = "cboRetries"
        Me.cboRetries.Size = New System.Drawing.Size(63, 21)
        Me.cboRetries.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(164, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Retry"
        '
        'cmdStop
        '
        Me.cmdStop.Location = New System.Drawing.Point(442, 90)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(103, 57)
        Me.cmdStop.TabIndex = 4
        Me.cmdStop.Text = "Stop"
        Me.cmdStop.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'cboTimeOut
        '
        Me.cboTimeOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTimeOut.FormattingEnabled = True
        Me.cboTimeOut.Items.AddRange(New Object() {"10", "50", "100", "150", "200", "250", "300", "500", "750", "1000", "5000", "10000"})
        Me.cboTimeOut.Location = New System.Drawing.Point(71, 70)
        Me.cboTimeOut.Name = "cboTimeOut"
        Me.cboTimeOut.Size = New System.Drawing.Size(74, 21)
        Me.cboTimeOut.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "TimeOut"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"32 b", "64 b", "128 b", "256 b", "512 b", "1024 b", "2048 b", "4096 b", "8 k", "16 k", "32 k", "64 k"})
        Me.ComboBox1.Location = New System.Drawing.Point(71, 98)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(69, 21)
        Me.ComboBox1.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(30, 101)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Buffer"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(321, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Av. Time"
        '
        'lblAvTime
        '
        Me.lblAvTime.AutoSize = True
        Me.lblAvTime.Location = New System.Drawing.Point(376, 80)
        Me.lblAvTime.Name = "lblAvTime"
        Me.lblAvTime.Size = New System.Drawing.Size(13, 13)
        Me.lblAvTime.TabIndex = 12
        Me.lblAvTime.Text = "0"
        '
        'lblGoodCount
        '
        Me.lblGoodCount.AutoSize = True
        Me.lblGoodCount.Location = New System.Drawing.Point(376, 93)
        Me.lblGoodCount.Name = "lblGoodCount"
        Me.lblGoodCount.Size = New System.Drawing.Size(13, 13)
        Me.lblGoodCount.TabIndex = 14
        Me.lblGoodCount.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(303, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Good Count:"
        '
        'lblBadCount
        '
        Me.lblBadCount.AutoSize = True
        Me.lblBadCount.Location = New System.Drawing.Point(376, 106)
        Me.lblBadCount.Name = "lblBadCount"
        Me.lblBadCount.Size = New System.Drawing.Size(13, 13)
        Me.lblBadCount.TabIndex = 16
        Me.lblBadCount.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(310, 106)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Bad Count:"
        '
        'lblAvBadCount
        '
        Me.lblAvBadCount.AutoSize = True
        Me.lblAvBadCount.Location = New System.Drawing.Point(376, 132)
        Me.lblAvBadCount.Name = "lblAvBadCount"
        Me.lblAvBadCount.Size = New System.Drawing.Size(13, 13)
        Me.lblAvBadCount.TabIndex = 20
        Me.lblAvBadCount.Text = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(291, 132)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 13)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "Av. Bad Count:"
        '
        'lblAvGoodCount
        '
        Me.lblAvGoodCount.AutoSize = True
        Me.lblAvGoodCount.Location = New System.Drawing.Point(376, 119)
        Me.lblAvGoodCount.Name = "lblAvGoodCount"
        Me.lblAvGoodCount.Size = New System.Drawing.Size(13, 13)
        Me.lblAvGoodCount.TabIndex = 18
        Me.lblAvGoodCount.Text = "0"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(284, 119)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(86, 13)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "Av. Good Count:"
        '
        'cboAddress
        '
        Me.cboAddress.FormattingEnabled = True
        Me.cboAddress.Location = New System.Drawing.Point(71, 42)
        Me.cboAddress.Name = "cboAddress"
        Me.cboAddress.Size = New System.Drawing.Size(299, 21)
        Me.cboAddress.Sorted = True
        Me.cboAddress.TabIndex = 21
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(376, 40)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(44, 23)
        Me.cmdSave.TabIndex = 22
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(71, 15)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(194, 20)
        Me.txtName.TabIndex = 24
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(271, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "(Not Saved)"
        '
        'chkSaveToLog
        '
        Me.chkSaveToLog.AutoSize = True
        Me.chkSaveToLog.Location = New System.Drawing.Point(167, 101)
        Me.chkSaveToLog.Name = "chkSaveToLog"
        Me.chkSaveToLog.Size = New System.Drawing.Size(88, 17)
        Me.chkSaveToLog.TabIndex = 26
        Me.chkSaveToLog.Text = "Save To Log"
        Me.chkSaveToLog.UseVisualStyleBackColor = True
        '
        'cmdClearList
        '
        Me.cmdClearList.Location = New System.Drawing.Point(551, 90)
        Me.cmdClearList.Name = "cmdClearList"
        Me.cmdClearList.Size = New System.Drawing.Size(65, 57)
        Me.cmdClearList.TabIndex = 27
        Me.cmdClearList.Text = "Restart"
        Me.cmdClearList.UseVisualStyleBackColor = True
        '
        'chkOnlyLogError
        '
        Me.chkOnlyLogError.AutoSize = True
        Me.chkOnlyLogError.Location = New System.Drawing.Point(71, 128)
        Me.chkOnlyLogError.Name = "chkOnlyLogError"
        Me.chkOnlyLogError.Size = New System.Drawing.Size(98, 17)
        Me.chkOnlyLogError.TabIndex = 28
        Me.chkOnlyLogError.Text = "Only Log Errors"
        Me.chkOnlyLogError.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 129)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 13)
        Me.Label9.TabIndex = 29
        Me.Label9.Text = "Only Error"
        '
        'Time_Lapse
        '
        Me.Time_Lapse.Text = "Time Lapse"
        Me.Time_Lapse.Width = 130
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtName)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkOnlyLogError)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdPing)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdClearList)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSaveToLog)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboRetries)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdStop)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboTimeOut)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdSave)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboAddress)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ComboBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblAvBadCount)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label12)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblAvTime)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblAvGoodCount)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label8)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label14)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblGoodCount)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblBadCount)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label10)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstGoodList)
        Me.SplitContainer1.Size = New System.Drawing.Size(636, 346)
        Me.SplitContainer1.SplitterDistance = 165
        Me.SplitContainer1.TabIndex = 30
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(636, 368)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form1"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdPing As System.Windows.Forms.Button
    Friend WithEvents lstGoodList As System.Windows.Forms.ListView
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblAddress As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cboRetries As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdStop As System.Windows.Forms.Button
    Friend WithEvents ReturnAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents AverageTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents LastStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents Count As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblRoundTrip As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents DateStamp As System.Windows.Forms.ColumnHeader
    Friend WithEvents cboTimeOut As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblLineCount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblAvTime As System.Windows.Forms.Label
    Friend WithEvents lblGoodCount As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblBadCount As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblAvBadCount As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblAvGoodCount As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboAddress As System.Windows.Forms.ComboBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkSaveToLog As System.Windows.Forms.CheckBox
    Friend WithEvents cmdClearList As System.Windows.Forms.Button
    Friend WithEvents chkOnlyLogError As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Time_Lapse As System.Windows.Forms.ColumnHeader
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer

End Class
