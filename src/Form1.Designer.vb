<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.btn_Open = New System.Windows.Forms.Button
        Me.txt_LogList = New System.Windows.Forms.TextBox
        Me.btn_OpenLogFolder = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txt_AprType = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txt_AprFrame = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txt_PilotName = New System.Windows.Forms.TextBox
        Me.txt_Annotations = New System.Windows.Forms.TextBox
        Me.txt_MissionType = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmb_MapType = New System.Windows.Forms.ComboBox
        Me.btn_GoogleMap = New System.Windows.Forms.Button
        Me.btn_AppendToLogCsv = New System.Windows.Forms.Button
        Me.cmb_LogType = New System.Windows.Forms.ComboBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btn_Open
        '
        Me.btn_Open.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Open.BackColor = System.Drawing.Color.LemonChiffon
        Me.btn_Open.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn_Open.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSalmon
        Me.btn_Open.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.btn_Open.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Open.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Open.ForeColor = System.Drawing.Color.Black
        Me.btn_Open.Location = New System.Drawing.Point(370, 12)
        Me.btn_Open.Name = "btn_Open"
        Me.btn_Open.Size = New System.Drawing.Size(115, 29)
        Me.btn_Open.TabIndex = 0
        Me.btn_Open.Text = "Open log file"
        Me.btn_Open.UseVisualStyleBackColor = False
        '
        'txt_LogList
        '
        Me.txt_LogList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_LogList.BackColor = System.Drawing.Color.Ivory
        Me.txt_LogList.Font = New System.Drawing.Font("Courier New", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_LogList.Location = New System.Drawing.Point(12, 12)
        Me.txt_LogList.Multiline = True
        Me.txt_LogList.Name = "txt_LogList"
        Me.txt_LogList.ReadOnly = True
        Me.txt_LogList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txt_LogList.Size = New System.Drawing.Size(346, 333)
        Me.txt_LogList.TabIndex = 3
        '
        'btn_OpenLogFolder
        '
        Me.btn_OpenLogFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_OpenLogFolder.BackColor = System.Drawing.Color.LemonChiffon
        Me.btn_OpenLogFolder.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn_OpenLogFolder.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSalmon
        Me.btn_OpenLogFolder.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.btn_OpenLogFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_OpenLogFolder.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_OpenLogFolder.ForeColor = System.Drawing.Color.Black
        Me.btn_OpenLogFolder.Location = New System.Drawing.Point(370, 50)
        Me.btn_OpenLogFolder.Name = "btn_OpenLogFolder"
        Me.btn_OpenLogFolder.Size = New System.Drawing.Size(184, 29)
        Me.btn_OpenLogFolder.TabIndex = 4
        Me.btn_OpenLogFolder.Text = "Open log folder"
        Me.btn_OpenLogFolder.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txt_AprType)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Location = New System.Drawing.Point(368, 167)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(192, 56)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "APR type"
        '
        'txt_AprType
        '
        Me.txt_AprType.BackColor = System.Drawing.Color.White
        Me.txt_AprType.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_AprType.ForeColor = System.Drawing.Color.Black
        Me.txt_AprType.Location = New System.Drawing.Point(7, 22)
        Me.txt_AprType.Name = "txt_AprType"
        Me.txt_AprType.Size = New System.Drawing.Size(178, 27)
        Me.txt_AprType.TabIndex = 0
        Me.txt_AprType.Text = "Multirotor"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.txt_AprFrame)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(368, 228)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(191, 56)
        Me.GroupBox2.TabIndex = 6
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "UAV serial number"
        '
        'txt_AprFrame
        '
        Me.txt_AprFrame.BackColor = System.Drawing.Color.White
        Me.txt_AprFrame.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_AprFrame.ForeColor = System.Drawing.Color.Black
        Me.txt_AprFrame.Location = New System.Drawing.Point(7, 22)
        Me.txt_AprFrame.Name = "txt_AprFrame"
        Me.txt_AprFrame.Size = New System.Drawing.Size(178, 27)
        Me.txt_AprFrame.TabIndex = 0
        Me.txt_AprFrame.Text = "UAV-0001"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.txt_PilotName)
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(368, 289)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(191, 56)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Pilot name"
        '
        'txt_PilotName
        '
        Me.txt_PilotName.BackColor = System.Drawing.Color.White
        Me.txt_PilotName.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_PilotName.ForeColor = System.Drawing.Color.Black
        Me.txt_PilotName.Location = New System.Drawing.Point(7, 22)
        Me.txt_PilotName.Name = "txt_PilotName"
        Me.txt_PilotName.Size = New System.Drawing.Size(178, 27)
        Me.txt_PilotName.TabIndex = 0
        Me.txt_PilotName.Text = "Red baron"
        '
        'txt_Annotations
        '
        Me.txt_Annotations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Annotations.BackColor = System.Drawing.Color.White
        Me.txt_Annotations.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Annotations.ForeColor = System.Drawing.Color.Black
        Me.txt_Annotations.Location = New System.Drawing.Point(115, 353)
        Me.txt_Annotations.Name = "txt_Annotations"
        Me.txt_Annotations.Size = New System.Drawing.Size(438, 27)
        Me.txt_Annotations.TabIndex = 8
        '
        'txt_MissionType
        '
        Me.txt_MissionType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_MissionType.BackColor = System.Drawing.Color.White
        Me.txt_MissionType.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_MissionType.ForeColor = System.Drawing.Color.Black
        Me.txt_MissionType.Location = New System.Drawing.Point(115, 386)
        Me.txt_MissionType.Name = "txt_MissionType"
        Me.txt_MissionType.Size = New System.Drawing.Size(438, 27)
        Me.txt_MissionType.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(11, 356)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 19)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Annotations"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(11, 389)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 19)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Mission type"
        '
        'cmb_MapType
        '
        Me.cmb_MapType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb_MapType.DropDownHeight = 300
        Me.cmb_MapType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_MapType.DropDownWidth = 150
        Me.cmb_MapType.Enabled = False
        Me.cmb_MapType.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_MapType.FormattingEnabled = True
        Me.cmb_MapType.IntegralHeight = False
        Me.cmb_MapType.Location = New System.Drawing.Point(491, 129)
        Me.cmb_MapType.Name = "cmb_MapType"
        Me.cmb_MapType.Size = New System.Drawing.Size(63, 27)
        Me.cmb_MapType.TabIndex = 12
        '
        'btn_GoogleMap
        '
        Me.btn_GoogleMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_GoogleMap.BackColor = System.Drawing.Color.LemonChiffon
        Me.btn_GoogleMap.Enabled = False
        Me.btn_GoogleMap.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn_GoogleMap.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSalmon
        Me.btn_GoogleMap.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.btn_GoogleMap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_GoogleMap.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_GoogleMap.ForeColor = System.Drawing.Color.Black
        Me.btn_GoogleMap.Location = New System.Drawing.Point(370, 128)
        Me.btn_GoogleMap.Name = "btn_GoogleMap"
        Me.btn_GoogleMap.Size = New System.Drawing.Size(115, 29)
        Me.btn_GoogleMap.TabIndex = 13
        Me.btn_GoogleMap.Text = "Google map"
        Me.btn_GoogleMap.UseVisualStyleBackColor = False
        '
        'btn_AppendToLogCsv
        '
        Me.btn_AppendToLogCsv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_AppendToLogCsv.BackColor = System.Drawing.Color.LemonChiffon
        Me.btn_AppendToLogCsv.Enabled = False
        Me.btn_AppendToLogCsv.FlatAppearance.BorderColor = System.Drawing.Color.DarkGray
        Me.btn_AppendToLogCsv.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSalmon
        Me.btn_AppendToLogCsv.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Yellow
        Me.btn_AppendToLogCsv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_AppendToLogCsv.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_AppendToLogCsv.ForeColor = System.Drawing.Color.Black
        Me.btn_AppendToLogCsv.Location = New System.Drawing.Point(370, 89)
        Me.btn_AppendToLogCsv.Name = "btn_AppendToLogCsv"
        Me.btn_AppendToLogCsv.Size = New System.Drawing.Size(184, 29)
        Me.btn_AppendToLogCsv.TabIndex = 14
        Me.btn_AppendToLogCsv.Text = "Append to ""log.csv"""
        Me.btn_AppendToLogCsv.UseVisualStyleBackColor = False
        '
        'cmb_LogType
        '
        Me.cmb_LogType.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb_LogType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_LogType.DropDownWidth = 80
        Me.cmb_LogType.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_LogType.FormattingEnabled = True
        Me.cmb_LogType.Location = New System.Drawing.Point(490, 13)
        Me.cmb_LogType.Name = "cmb_LogType"
        Me.cmb_LogType.Size = New System.Drawing.Size(63, 27)
        Me.cmb_LogType.TabIndex = 15
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(564, 417)
        Me.Controls.Add(Me.cmb_LogType)
        Me.Controls.Add(Me.btn_AppendToLogCsv)
        Me.Controls.Add(Me.btn_GoogleMap)
        Me.Controls.Add(Me.cmb_MapType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_MissionType)
        Me.Controls.Add(Me.txt_Annotations)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btn_OpenLogFolder)
        Me.Controls.Add(Me.txt_LogList)
        Me.Controls.Add(Me.btn_Open)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(580, 456)
        Me.Name = "Form1"
        Me.Opacity = 0
        Me.Text = "Form1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_Open As System.Windows.Forms.Button
    Friend WithEvents txt_LogList As System.Windows.Forms.TextBox
    Friend WithEvents btn_OpenLogFolder As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_AprType As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_AprFrame As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txt_PilotName As System.Windows.Forms.TextBox
    Friend WithEvents txt_Annotations As System.Windows.Forms.TextBox
    Friend WithEvents txt_MissionType As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmb_MapType As System.Windows.Forms.ComboBox
    Friend WithEvents btn_GoogleMap As System.Windows.Forms.Button
    Friend WithEvents btn_AppendToLogCsv As System.Windows.Forms.Button
    Friend WithEvents cmb_LogType As System.Windows.Forms.ComboBox

End Class
