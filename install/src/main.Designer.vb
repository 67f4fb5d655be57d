<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class main
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(main))
        Me.btn_cancel = New System.Windows.Forms.Button()
        Me.btn_validate = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.bio2s = New System.Windows.Forms.CheckBox()
        Me.rpt = New System.Windows.Forms.CheckBox()
        Me.xml = New System.Windows.Forms.CheckBox()
        Me.h = New System.Windows.Forms.CheckBox()
        Me.hpp = New System.Windows.Forms.CheckBox()
        Me.cpp = New System.Windows.Forms.CheckBox()
        Me.cfg = New System.Windows.Forms.CheckBox()
        Me.ext = New System.Windows.Forms.CheckBox()
        Me.sqs = New System.Windows.Forms.CheckBox()
        Me.sqf = New System.Windows.Forms.CheckBox()
        Me.btn_assoc_all = New System.Windows.Forms.Button()
        Me.sqm = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_help = New System.Windows.Forms.Button()
        Me.stateDisp = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.groupBox_lang = New System.Windows.Forms.GroupBox()
        Me.lang_sel = New System.Windows.Forms.ComboBox()
        Me.skip_assoc = New System.Windows.Forms.CheckBox()
        Me.skip_lang = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PathToMikero = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PathToPoseidon = New System.Windows.Forms.Label()
        Me.pathToP = New System.Windows.Forms.Label()
        Me.a3TInstPath = New System.Windows.Forms.Label()
        Me.a3InstPath = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btn_update = New System.Windows.Forms.Button()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.GroupBox1.SuspendLayout
        Me.GroupBox2.SuspendLayout
        Me.groupBox_lang.SuspendLayout
        Me.GroupBox3.SuspendLayout
        Me.ToolStripContainer1.ContentPanel.SuspendLayout
        Me.ToolStripContainer1.SuspendLayout
        Me.GroupBox4.SuspendLayout
        Me.SuspendLayout
        '
        'btn_cancel
        '
        Me.btn_cancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btn_cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_cancel.Location = New System.Drawing.Point(337, 344)
        Me.btn_cancel.Name = "btn_cancel"
        Me.btn_cancel.Size = New System.Drawing.Size(90, 25)
        Me.btn_cancel.TabIndex = 1
        Me.btn_cancel.Text = "Exit"
        Me.ToolTip1.SetToolTip(Me.btn_cancel, "Cancel process")
        Me.btn_cancel.UseVisualStyleBackColor = true
        '
        'btn_validate
        '
        Me.btn_validate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btn_validate.Location = New System.Drawing.Point(436, 344)
        Me.btn_validate.Name = "btn_validate"
        Me.btn_validate.Size = New System.Drawing.Size(85, 25)
        Me.btn_validate.TabIndex = 4
        Me.btn_validate.Text = "Register"
        Me.ToolTip1.SetToolTip(Me.btn_validate, "This process cannot be cancelled")
        Me.btn_validate.UseVisualStyleBackColor = true
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.bio2s)
        Me.GroupBox1.Controls.Add(Me.rpt)
        Me.GroupBox1.Controls.Add(Me.xml)
        Me.GroupBox1.Controls.Add(Me.h)
        Me.GroupBox1.Controls.Add(Me.hpp)
        Me.GroupBox1.Controls.Add(Me.cpp)
        Me.GroupBox1.Controls.Add(Me.cfg)
        Me.GroupBox1.Controls.Add(Me.ext)
        Me.GroupBox1.Controls.Add(Me.sqs)
        Me.GroupBox1.Controls.Add(Me.sqf)
        Me.GroupBox1.Controls.Add(Me.btn_assoc_all)
        Me.GroupBox1.Controls.Add(Me.sqm)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 240)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(540, 98)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = false
        Me.GroupBox1.Text = "File type to associate"
        '
        'bio2s
        '
        Me.bio2s.AutoSize = true
        Me.bio2s.Checked = true
        Me.bio2s.CheckState = System.Windows.Forms.CheckState.Checked
        Me.bio2s.Location = New System.Drawing.Point(128, 48)
        Me.bio2s.Name = "bio2s"
        Me.bio2s.Size = New System.Drawing.Size(62, 17)
        Me.bio2s.TabIndex = 27
        Me.bio2s.Text = ".bio2s"
        Me.bio2s.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.bio2s.UseVisualStyleBackColor = true
        '
        'rpt
        '
        Me.rpt.AutoSize = true
        Me.rpt.Checked = true
        Me.rpt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.rpt.Location = New System.Drawing.Point(418, 48)
        Me.rpt.Name = "rpt"
        Me.rpt.Size = New System.Drawing.Size(50, 17)
        Me.rpt.TabIndex = 26
        Me.rpt.Text = ".rpt"
        Me.rpt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rpt.UseVisualStyleBackColor = true
        '
        'xml
        '
        Me.xml.AutoSize = true
        Me.xml.Location = New System.Drawing.Point(196, 48)
        Me.xml.Name = "xml"
        Me.xml.Size = New System.Drawing.Size(50, 17)
        Me.xml.TabIndex = 25
        Me.xml.Text = ".xml"
        Me.xml.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.xml.UseVisualStyleBackColor = true
        '
        'h
        '
        Me.h.AutoSize = true
        Me.h.Checked = true
        Me.h.CheckState = System.Windows.Forms.CheckState.Checked
        Me.h.Location = New System.Drawing.Point(374, 48)
        Me.h.Name = "h"
        Me.h.Size = New System.Drawing.Size(38, 17)
        Me.h.TabIndex = 24
        Me.h.Text = ".h"
        Me.h.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.h.UseVisualStyleBackColor = true
        '
        'hpp
        '
        Me.hpp.AutoSize = true
        Me.hpp.Checked = true
        Me.hpp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.hpp.Location = New System.Drawing.Point(72, 71)
        Me.hpp.Name = "hpp"
        Me.hpp.Size = New System.Drawing.Size(50, 17)
        Me.hpp.TabIndex = 23
        Me.hpp.Text = ".hpp"
        Me.hpp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.hpp.UseVisualStyleBackColor = true
        '
        'cpp
        '
        Me.cpp.AutoSize = true
        Me.cpp.Checked = true
        Me.cpp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cpp.Location = New System.Drawing.Point(72, 48)
        Me.cpp.Name = "cpp"
        Me.cpp.Size = New System.Drawing.Size(50, 17)
        Me.cpp.TabIndex = 22
        Me.cpp.Text = ".cpp"
        Me.cpp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cpp.UseVisualStyleBackColor = true
        '
        'cfg
        '
        Me.cfg.AutoSize = true
        Me.cfg.Checked = true
        Me.cfg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cfg.Location = New System.Drawing.Point(486, 48)
        Me.cfg.Name = "cfg"
        Me.cfg.Size = New System.Drawing.Size(50, 17)
        Me.cfg.TabIndex = 21
        Me.cfg.Text = ".cfg"
        Me.cfg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cfg.UseVisualStyleBackColor = true
        '
        'ext
        '
        Me.ext.AutoSize = true
        Me.ext.Checked = true
        Me.ext.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ext.Location = New System.Drawing.Point(318, 48)
        Me.ext.Name = "ext"
        Me.ext.Size = New System.Drawing.Size(50, 17)
        Me.ext.TabIndex = 20
        Me.ext.Text = ".ext"
        Me.ext.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ext.UseVisualStyleBackColor = true
        '
        'sqs
        '
        Me.sqs.AutoSize = true
        Me.sqs.Checked = true
        Me.sqs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.sqs.Location = New System.Drawing.Point(252, 48)
        Me.sqs.Name = "sqs"
        Me.sqs.Size = New System.Drawing.Size(50, 17)
        Me.sqs.TabIndex = 19
        Me.sqs.Text = ".sqs"
        Me.sqs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.sqs.UseVisualStyleBackColor = true
        '
        'sqf
        '
        Me.sqf.AutoSize = true
        Me.sqf.Checked = true
        Me.sqf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.sqf.Location = New System.Drawing.Point(6, 71)
        Me.sqf.Name = "sqf"
        Me.sqf.Size = New System.Drawing.Size(50, 17)
        Me.sqf.TabIndex = 18
        Me.sqf.Text = ".sqf"
        Me.sqf.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.sqf.UseVisualStyleBackColor = true
        '
        'btn_assoc_all
        '
        Me.btn_assoc_all.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btn_assoc_all.Location = New System.Drawing.Point(6, 19)
        Me.btn_assoc_all.Name = "btn_assoc_all"
        Me.btn_assoc_all.Size = New System.Drawing.Size(255, 23)
        Me.btn_assoc_all.TabIndex = 17
        Me.btn_assoc_all.Text = "Select All"
        Me.btn_assoc_all.UseVisualStyleBackColor = true
        '
        'sqm
        '
        Me.sqm.AutoSize = true
        Me.sqm.Checked = true
        Me.sqm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.sqm.Location = New System.Drawing.Point(6, 48)
        Me.sqm.Name = "sqm"
        Me.sqm.Size = New System.Drawing.Size(50, 17)
        Me.sqm.TabIndex = 16
        Me.sqm.Text = ".sqm"
        Me.sqm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.sqm.UseVisualStyleBackColor = true
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(267, 159)
        Me.GroupBox2.TabIndex = 35
        Me.GroupBox2.TabStop = false
        Me.GroupBox2.Text = "Poseidon Tools"
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Location = New System.Drawing.Point(23, 137)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 13)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Label10"
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Location = New System.Drawing.Point(6, 124)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Cache size: "
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Location = New System.Drawing.Point(23, 111)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(43, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Label8"
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Location = New System.Drawing.Point(23, 85)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, "Current version of Poseidon Tools")
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Location = New System.Drawing.Point(23, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, "click to explore")
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(23, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, "click to explore")
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Location = New System.Drawing.Point(6, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(133, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Target registry path:"
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(6, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(97, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Target version:"
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(6, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(103, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Current version:"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Current registry path:"
        '
        'btn_help
        '
        Me.btn_help.BackgroundImage = My.Resources.Resources.ico_help
        Me.btn_help.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btn_help.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_help.Location = New System.Drawing.Point(254, 274)
        Me.btn_help.Margin = New System.Windows.Forms.Padding(0)
        Me.btn_help.Name = "btn_help"
        Me.btn_help.Size = New System.Drawing.Size(25, 25)
        Me.btn_help.TabIndex = 33
        Me.btn_help.UseVisualStyleBackColor = true
        '
        'stateDisp
        '
        Me.stateDisp.AutoSize = true
        Me.stateDisp.Location = New System.Drawing.Point(9, 375)
        Me.stateDisp.Name = "stateDisp"
        Me.stateDisp.Size = New System.Drawing.Size(43, 13)
        Me.stateDisp.TabIndex = 37
        Me.stateDisp.Text = "Label9"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(134, 375)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(362, 13)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 38
        Me.ProgressBar1.Value = 10
        '
        'groupBox_lang
        '
        Me.groupBox_lang.Controls.Add(Me.lang_sel)
        Me.groupBox_lang.Location = New System.Drawing.Point(12, 179)
        Me.groupBox_lang.Name = "groupBox_lang"
        Me.groupBox_lang.Size = New System.Drawing.Size(267, 55)
        Me.groupBox_lang.TabIndex = 39
        Me.groupBox_lang.TabStop = false
        Me.groupBox_lang.Text = "Language"
        '
        'lang_sel
        '
        Me.lang_sel.FormattingEnabled = true
        Me.lang_sel.Items.AddRange(New Object() {"English", "French"})
        Me.lang_sel.Location = New System.Drawing.Point(9, 20)
        Me.lang_sel.Name = "lang_sel"
        Me.lang_sel.Size = New System.Drawing.Size(252, 21)
        Me.lang_sel.TabIndex = 0
        '
        'skip_assoc
        '
        Me.skip_assoc.AutoSize = true
        Me.skip_assoc.Location = New System.Drawing.Point(12, 344)
        Me.skip_assoc.Name = "skip_assoc"
        Me.skip_assoc.Size = New System.Drawing.Size(116, 17)
        Me.skip_assoc.TabIndex = 40
        Me.skip_assoc.Text = "Skip file assoc"
        Me.ToolTip1.SetToolTip(Me.skip_assoc, "Do not process file assoc")
        Me.skip_assoc.UseVisualStyleBackColor = true
        '
        'skip_lang
        '
        Me.skip_lang.AutoSize = true
        Me.skip_lang.Location = New System.Drawing.Point(134, 344)
        Me.skip_lang.Name = "skip_lang"
        Me.skip_lang.Size = New System.Drawing.Size(152, 17)
        Me.skip_lang.TabIndex = 41
        Me.skip_lang.Text = "Skip language setting"
        Me.skip_lang.UseVisualStyleBackColor = true
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top  Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.PathToMikero)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.PathToPoseidon)
        Me.GroupBox3.Controls.Add(Me.pathToP)
        Me.GroupBox3.Controls.Add(Me.a3TInstPath)
        Me.GroupBox3.Controls.Add(Me.a3InstPath)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Location = New System.Drawing.Point(281, 13)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(267, 159)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = false
        '
        'PathToMikero
        '
        Me.PathToMikero.AutoSize = true
        Me.PathToMikero.Location = New System.Drawing.Point(23, 137)
        Me.PathToMikero.Name = "PathToMikero"
        Me.PathToMikero.Size = New System.Drawing.Size(49, 13)
        Me.PathToMikero.TabIndex = 9
        Me.PathToMikero.Text = "Label13"
        Me.ToolTip1.SetToolTip(Me.PathToMikero, "click to explore")
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.Location = New System.Drawing.Point(6, 124)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(79, 13)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Mikero tools"
        '
        'PathToPoseidon
        '
        Me.PathToPoseidon.AutoSize = true
        Me.PathToPoseidon.Location = New System.Drawing.Point(23, 111)
        Me.PathToPoseidon.Name = "PathToPoseidon"
        Me.PathToPoseidon.Size = New System.Drawing.Size(49, 13)
        Me.PathToPoseidon.TabIndex = 7
        Me.PathToPoseidon.Text = "Label13"
        Me.ToolTip1.SetToolTip(Me.PathToPoseidon, "click to explore")
        '
        'pathToP
        '
        Me.pathToP.AutoSize = true
        Me.pathToP.Location = New System.Drawing.Point(23, 85)
        Me.pathToP.Name = "pathToP"
        Me.pathToP.Size = New System.Drawing.Size(49, 13)
        Me.pathToP.TabIndex = 6
        Me.pathToP.Text = "Label14"
        Me.ToolTip1.SetToolTip(Me.pathToP, "click to explore")
        '
        'a3TInstPath
        '
        Me.a3TInstPath.AutoSize = true
        Me.a3TInstPath.Location = New System.Drawing.Point(23, 59)
        Me.a3TInstPath.Name = "a3TInstPath"
        Me.a3TInstPath.Size = New System.Drawing.Size(49, 13)
        Me.a3TInstPath.TabIndex = 5
        Me.a3TInstPath.Text = "Label15"
        Me.ToolTip1.SetToolTip(Me.a3TInstPath, "click to explore")
        '
        'a3InstPath
        '
        Me.a3InstPath.AutoSize = true
        Me.a3InstPath.Location = New System.Drawing.Point(23, 33)
        Me.a3InstPath.Name = "a3InstPath"
        Me.a3InstPath.Size = New System.Drawing.Size(49, 13)
        Me.a3InstPath.TabIndex = 4
        Me.a3InstPath.Text = "Label16"
        Me.ToolTip1.SetToolTip(Me.a3InstPath, "click to explore")
        '
        'Label17
        '
        Me.Label17.AutoSize = true
        Me.Label17.Location = New System.Drawing.Point(6, 46)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(169, 13)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Arma 3 Community Tools path"
        '
        'Label18
        '
        Me.Label18.AutoSize = true
        Me.Label18.Location = New System.Drawing.Point(6, 98)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(229, 13)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Poseidon Tools path from Arma 3 Tools"
        '
        'Label19
        '
        Me.Label19.AutoSize = true
        Me.Label19.Location = New System.Drawing.Point(6, 72)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(103, 13)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Path to P: Drive"
        '
        'Label20
        '
        Me.Label20.AutoSize = true
        Me.Label20.Location = New System.Drawing.Point(6, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(151, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Arma 3 Installation path"
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Location = New System.Drawing.Point(533, 375)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(19, 13)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = ":)"
        Me.ToolTip1.SetToolTip(Me.Label11, "network status")
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.Location = New System.Drawing.Point(502, 375)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(25, 13)
        Me.Label13.TabIndex = 45
        Me.Label13.Text = "[?]"
        Me.ToolTip1.SetToolTip(Me.Label13, "Show info about Poseidon Tools")
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.AutoScroll = true
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Button1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Label13)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.GroupBox4)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.Label11)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.GroupBox3)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.skip_lang)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.skip_assoc)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.groupBox_lang)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.ProgressBar1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.stateDisp)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.GroupBox2)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.GroupBox1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.btn_help)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.btn_validate)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.btn_cancel)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(556, 402)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(556, 402)
        Me.ToolStripContainer1.TabIndex = 45
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'Button1
        '
        Me.Button1.BackgroundImage = My.Resources.Resources.refresh_icon
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Location = New System.Drawing.Point(527, 344)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(25, 25)
        Me.Button1.TabIndex = 46
        Me.Button1.UseVisualStyleBackColor = true
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.btn_update)
        Me.GroupBox4.Location = New System.Drawing.Point(285, 179)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(267, 55)
        Me.GroupBox4.TabIndex = 44
        Me.GroupBox4.TabStop = false
        Me.GroupBox4.Text = "Update"
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Location = New System.Drawing.Point(7, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 13)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Label12"
        '
        'btn_update
        '
        Me.btn_update.Location = New System.Drawing.Point(184, 20)
        Me.btn_update.Name = "btn_update"
        Me.btn_update.Size = New System.Drawing.Size(75, 23)
        Me.btn_update.TabIndex = 0
        Me.btn_update.Text = "Update"
        Me.btn_update.UseVisualStyleBackColor = true
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 15)
        '
        'main
        '
        Me.AcceptButton = Me.btn_validate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.CancelButton = Me.btn_cancel
        Me.ClientSize = New System.Drawing.Size(556, 402)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.KeyPreview = true
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Poseidon Tools: Installation"
        Me.GroupBox1.ResumeLayout(false)
        Me.GroupBox1.PerformLayout
        Me.GroupBox2.ResumeLayout(false)
        Me.GroupBox2.PerformLayout
        Me.groupBox_lang.ResumeLayout(false)
        Me.GroupBox3.ResumeLayout(false)
        Me.GroupBox3.PerformLayout
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(false)
        Me.ToolStripContainer1.ContentPanel.PerformLayout
        Me.ToolStripContainer1.ResumeLayout(false)
        Me.ToolStripContainer1.PerformLayout
        Me.GroupBox4.ResumeLayout(false)
        Me.GroupBox4.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents btn_cancel As System.Windows.Forms.Button
    Friend WithEvents btn_validate As System.Windows.Forms.Button
    Friend WithEvents btn_help As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents bio2s As System.Windows.Forms.CheckBox
    Friend WithEvents rpt As System.Windows.Forms.CheckBox
    Friend WithEvents xml As System.Windows.Forms.CheckBox
    Friend WithEvents h As System.Windows.Forms.CheckBox
    Friend WithEvents hpp As System.Windows.Forms.CheckBox
    Friend WithEvents cpp As System.Windows.Forms.CheckBox
    Friend WithEvents cfg As System.Windows.Forms.CheckBox
    Friend WithEvents ext As System.Windows.Forms.CheckBox
    Friend WithEvents sqs As System.Windows.Forms.CheckBox
    Friend WithEvents sqf As System.Windows.Forms.CheckBox
    Friend WithEvents btn_assoc_all As System.Windows.Forms.Button
    Friend WithEvents sqm As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents stateDisp As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents groupBox_lang As System.Windows.Forms.GroupBox
    Friend WithEvents lang_sel As System.Windows.Forms.ComboBox
    Friend WithEvents skip_assoc As System.Windows.Forms.CheckBox
    Friend WithEvents skip_lang As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PathToPoseidon As System.Windows.Forms.Label
    Friend WithEvents pathToP As System.Windows.Forms.Label
    Friend WithEvents a3TInstPath As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents a3InstPath As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btn_update As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PathToMikero As System.Windows.Forms.Label

End Class
