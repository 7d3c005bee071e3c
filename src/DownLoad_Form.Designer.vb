<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DownLoad_Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents AdrList As System.Windows.Forms.ComboBox
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents DispSnedData_Check As System.Windows.Forms.CheckBox
	Public WithEvents _StatusBar1_Panel1 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents _StatusBar1_Panel2 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents StatusBar1 As System.Windows.Forms.StatusStrip
	Public WithEvents ExecDownLoad_Button As System.Windows.Forms.Button
	Public WithEvents saveINIfile_Button As System.Windows.Forms.Button
	Public WithEvents LoadFileNameList As System.Windows.Forms.ComboBox
	Public WithEvents ObjDir_txt As System.Windows.Forms.TextBox
	Public WithEvents ChgDir_Button As System.Windows.Forms.Button
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
	Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
	Public WithEvents StopTime_Label As System.Windows.Forms.Label
	Public WithEvents StartTime_Label As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents spRevLabel As System.Windows.Forms.Label
	Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
	Public WithEvents Cancel_Button As System.Windows.Forms.Button
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DownLoad_Form))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.saveINIfile_Button = New System.Windows.Forms.Button
        Me.LoadFileNameList = New System.Windows.Forms.ComboBox
        Me.ChgDir_Button = New System.Windows.Forms.Button
        Me.StopTime_Label = New System.Windows.Forms.Label
        Me.StartTime_Label = New System.Windows.Forms.Label
        Me.ExecDownLoad_Button = New System.Windows.Forms.Button
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.AdrList = New System.Windows.Forms.ComboBox
        Me.DispSnedData_Check = New System.Windows.Forms.CheckBox
        Me.StatusBar1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.ObjDir_txt = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.spRevLabel = New System.Windows.Forms.Label
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me._StatusBar1_Panel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me._StatusBar1_Panel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Frame2.SuspendLayout()
        Me.StatusBar1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'saveINIfile_Button
        '
        Me.saveINIfile_Button.BackColor = System.Drawing.SystemColors.Control
        Me.saveINIfile_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.saveINIfile_Button.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.saveINIfile_Button, "saveINIfile_Button")
        Me.saveINIfile_Button.Name = "saveINIfile_Button"
        Me.ToolTip1.SetToolTip(Me.saveINIfile_Button, resources.GetString("saveINIfile_Button.ToolTip"))
        Me.saveINIfile_Button.UseVisualStyleBackColor = False
        '
        'LoadFileNameList
        '
        Me.LoadFileNameList.BackColor = System.Drawing.SystemColors.Window
        Me.LoadFileNameList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LoadFileNameList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.LoadFileNameList, "LoadFileNameList")
        Me.LoadFileNameList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LoadFileNameList.Name = "LoadFileNameList"
        Me.ToolTip1.SetToolTip(Me.LoadFileNameList, resources.GetString("LoadFileNameList.ToolTip"))
        '
        'ChgDir_Button
        '
        Me.ChgDir_Button.BackColor = System.Drawing.SystemColors.Control
        Me.ChgDir_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChgDir_Button.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.ChgDir_Button, "ChgDir_Button")
        Me.ChgDir_Button.Name = "ChgDir_Button"
        Me.ToolTip1.SetToolTip(Me.ChgDir_Button, resources.GetString("ChgDir_Button.ToolTip"))
        Me.ChgDir_Button.UseVisualStyleBackColor = False
        '
        'StopTime_Label
        '
        Me.StopTime_Label.BackColor = System.Drawing.SystemColors.Control
        Me.StopTime_Label.Cursor = System.Windows.Forms.Cursors.Default
        Me.StopTime_Label.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.StopTime_Label, "StopTime_Label")
        Me.StopTime_Label.Name = "StopTime_Label"
        Me.ToolTip1.SetToolTip(Me.StopTime_Label, resources.GetString("StopTime_Label.ToolTip"))
        '
        'StartTime_Label
        '
        Me.StartTime_Label.BackColor = System.Drawing.SystemColors.Control
        Me.StartTime_Label.Cursor = System.Windows.Forms.Cursors.Default
        Me.StartTime_Label.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.StartTime_Label, "StartTime_Label")
        Me.StartTime_Label.Name = "StartTime_Label"
        Me.ToolTip1.SetToolTip(Me.StartTime_Label, resources.GetString("StartTime_Label.ToolTip"))
        '
        'ExecDownLoad_Button
        '
        Me.ExecDownLoad_Button.BackColor = System.Drawing.SystemColors.Control
        Me.ExecDownLoad_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExecDownLoad_Button.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.ExecDownLoad_Button, "ExecDownLoad_Button")
        Me.ExecDownLoad_Button.Name = "ExecDownLoad_Button"
        Me.ExecDownLoad_Button.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.AdrList)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Frame2, "Frame2")
        Me.Frame2.Name = "Frame2"
        Me.Frame2.TabStop = False
        '
        'AdrList
        '
        Me.AdrList.BackColor = System.Drawing.SystemColors.Window
        Me.AdrList.Cursor = System.Windows.Forms.Cursors.Default
        Me.AdrList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.AdrList, "AdrList")
        Me.AdrList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.AdrList.Name = "AdrList"
        Me.AdrList.TabStop = False
        '
        'DispSnedData_Check
        '
        Me.DispSnedData_Check.BackColor = System.Drawing.SystemColors.Control
        Me.DispSnedData_Check.Cursor = System.Windows.Forms.Cursors.Default
        Me.DispSnedData_Check.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.DispSnedData_Check, "DispSnedData_Check")
        Me.DispSnedData_Check.Name = "DispSnedData_Check"
        Me.DispSnedData_Check.UseVisualStyleBackColor = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        resources.ApplyResources(Me.StatusBar1, "StatusBar1")
        Me.StatusBar1.Name = "StatusBar1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        resources.ApplyResources(Me.ToolStripStatusLabel1, "ToolStripStatusLabel1")
        Me.ToolStripStatusLabel1.Spring = True
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        resources.ApplyResources(Me.ToolStripStatusLabel2, "ToolStripStatusLabel2")
        Me.ToolStripStatusLabel2.Spring = True
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.saveINIfile_Button)
        Me.Frame1.Controls.Add(Me.LoadFileNameList)
        Me.Frame1.Controls.Add(Me.ObjDir_txt)
        Me.Frame1.Controls.Add(Me.ChgDir_Button)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label8)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Frame1, "Frame1")
        Me.Frame1.Name = "Frame1"
        Me.Frame1.TabStop = False
        '
        'ObjDir_txt
        '
        Me.ObjDir_txt.AcceptsReturn = True
        Me.ObjDir_txt.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ObjDir_txt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ObjDir_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ObjDir_txt.ForeColor = System.Drawing.SystemColors.WindowText
        resources.ApplyResources(Me.ObjDir_txt, "ObjDir_txt")
        Me.ObjDir_txt.Name = "ObjDir_txt"
        Me.ObjDir_txt.ReadOnly = True
        Me.ObjDir_txt.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'spRevLabel
        '
        resources.ApplyResources(Me.spRevLabel, "spRevLabel")
        Me.spRevLabel.ForeColor = System.Drawing.Color.Blue
        Me.spRevLabel.Name = "spRevLabel"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cancel_Button.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        '_StatusBar1_Panel1
        '
        resources.ApplyResources(Me._StatusBar1_Panel1, "_StatusBar1_Panel1")
        Me._StatusBar1_Panel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._StatusBar1_Panel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBar1_Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar1_Panel1.Name = "_StatusBar1_Panel1"
        Me._StatusBar1_Panel1.Spring = True
        '
        '_StatusBar1_Panel2
        '
        resources.ApplyResources(Me._StatusBar1_Panel2, "_StatusBar1_Panel2")
        Me._StatusBar1_Panel2.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me._StatusBar1_Panel2.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me._StatusBar1_Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me._StatusBar1_Panel2.Name = "_StatusBar1_Panel2"
        Me._StatusBar1_Panel2.Spring = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.USBdownload1.My.Resources.Resources.Ph_3100_Fo_resize
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'DownLoad_Form
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.spRevLabel)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.DispSnedData_Check)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.ExecDownLoad_Button)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.StopTime_Label)
        Me.Controls.Add(Me.StartTime_Label)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "DownLoad_Form"
        Me.Frame2.ResumeLayout(False)
        Me.StatusBar1.ResumeLayout(False)
        Me.StatusBar1.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
