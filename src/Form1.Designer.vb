Imports OzDirTV

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents _B_Str As System.Windows.Forms.Button
    Friend WithEvents _Sts As System.Windows.Forms.StatusStrip
    Friend WithEvents _TB As System.Windows.Forms.TextBox
    Friend WithEvents _LV As System.Windows.Forms.ListView
    Friend WithEvents _CH1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _CH5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _B_Wrt As System.Windows.Forms.Button
    Friend WithEvents _SFD As System.Windows.Forms.SaveFileDialog
    Friend WithEvents _SC1 As System.Windows.Forms.SplitContainer
    Friend WithEvents _SC2 As System.Windows.Forms.SplitContainer
    Friend WithEvents _StsMsg As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents _RB_Uni As System.Windows.Forms.RadioButton
    Friend WithEvents _RB_SJis As System.Windows.Forms.RadioButton
    Friend WithEvents _TV_Dir As OzDirTV.OzDirTreeView
    Friend WithEvents _TT As System.Windows.Forms.ToolTip
    Friend WithEvents _GB_Dlm As System.Windows.Forms.GroupBox
    Friend WithEvents _RB_DQ As System.Windows.Forms.RadioButton
    Friend WithEvents _RB_SQ As System.Windows.Forms.RadioButton
    Friend WithEvents _GB_Enc As System.Windows.Forms.GroupBox
    Friend WithEvents _CkBx_Sub As System.Windows.Forms.CheckBox
    Friend WithEvents _CH6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents _ChkB_Full As System.Windows.Forms.CheckBox
    Friend WithEvents _B_End As System.Windows.Forms.Button

    '注: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me._B_Str = New System.Windows.Forms.Button
        Me._B_End = New System.Windows.Forms.Button
        Me._Sts = New System.Windows.Forms.StatusStrip
        Me._StsMsg = New System.Windows.Forms.ToolStripStatusLabel
        Me._TB = New System.Windows.Forms.TextBox
        Me._LV = New System.Windows.Forms.ListView
        Me._CH1 = New System.Windows.Forms.ColumnHeader
        Me._CH2 = New System.Windows.Forms.ColumnHeader
        Me._CH3 = New System.Windows.Forms.ColumnHeader
        Me._CH4 = New System.Windows.Forms.ColumnHeader
        Me._CH5 = New System.Windows.Forms.ColumnHeader
        Me._CH6 = New System.Windows.Forms.ColumnHeader
        Me._B_Wrt = New System.Windows.Forms.Button
        Me._SFD = New System.Windows.Forms.SaveFileDialog
        Me._SC1 = New System.Windows.Forms.SplitContainer
        Me._TV_Dir = New OzDirTV.OzDirTreeView
        Me._SC2 = New System.Windows.Forms.SplitContainer
        Me._GB_Dlm = New System.Windows.Forms.GroupBox
        Me._RB_DQ = New System.Windows.Forms.RadioButton
        Me._RB_SQ = New System.Windows.Forms.RadioButton
        Me._GB_Enc = New System.Windows.Forms.GroupBox
        Me._RB_SJis = New System.Windows.Forms.RadioButton
        Me._RB_Uni = New System.Windows.Forms.RadioButton
        Me._CkBx_Sub = New System.Windows.Forms.CheckBox
        Me._ChkB_Full = New System.Windows.Forms.CheckBox
        Me._TT = New System.Windows.Forms.ToolTip(Me.components)
        Me._Sts.SuspendLayout()
        Me._SC1.Panel1.SuspendLayout()
        Me._SC1.Panel2.SuspendLayout()
        Me._SC1.SuspendLayout()
        Me._SC2.Panel1.SuspendLayout()
        Me._SC2.Panel2.SuspendLayout()
        Me._SC2.SuspendLayout()
        Me._GB_Dlm.SuspendLayout()
        Me._GB_Enc.SuspendLayout()
        Me.SuspendLayout()
        '
        '_B_Str
        '
        Me._B_Str.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_Str.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._B_Str.Location = New System.Drawing.Point(326, 33)
        Me._B_Str.Name = "_B_Str"
        Me._B_Str.Size = New System.Drawing.Size(53, 24)
        Me._B_Str.TabIndex = 10
        Me._B_Str.Text = "開始"
        '
        '_B_End
        '
        Me._B_End.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_End.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._B_End.Location = New System.Drawing.Point(432, 33)
        Me._B_End.Name = "_B_End"
        Me._B_End.Size = New System.Drawing.Size(54, 24)
        Me._B_End.TabIndex = 12
        Me._B_End.Text = "終了"
        '
        '_Sts
        '
        Me._Sts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me._StsMsg})
        Me._Sts.Location = New System.Drawing.Point(0, 345)
        Me._Sts.Name = "_Sts"
        Me._Sts.Size = New System.Drawing.Size(623, 22)
        Me._Sts.TabIndex = 10
        Me._Sts.Text = "StatusStrip1"
        '
        '_StsMsg
        '
        Me._StsMsg.Name = "_StsMsg"
        Me._StsMsg.Size = New System.Drawing.Size(608, 17)
        Me._StsMsg.Spring = True
        Me._StsMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '_TB
        '
        Me._TB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._TB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._TB.Location = New System.Drawing.Point(3, 2)
        Me._TB.Name = "_TB"
        Me._TB.Size = New System.Drawing.Size(483, 20)
        Me._TB.TabIndex = 2
        Me._TT.SetToolTip(Me._TB, "拡張子だけをｶﾝﾏ区切りで｡除外は先頭に!")
        '
        '_LV
        '
        Me._LV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me._CH1, Me._CH2, Me._CH3, Me._CH4, Me._CH5, Me._CH6})
        Me._LV.Dock = System.Windows.Forms.DockStyle.Fill
        Me._LV.FullRowSelect = True
        Me._LV.Location = New System.Drawing.Point(0, 0)
        Me._LV.Name = "_LV"
        Me._LV.Size = New System.Drawing.Size(489, 278)
        Me._LV.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me._LV.TabIndex = 20
        Me._LV.UseCompatibleStateImageBehavior = False
        Me._LV.View = System.Windows.Forms.View.Details
        '
        '_CH1
        '
        Me._CH1.Text = "Ext"
        Me._CH1.Width = 40
        '
        '_CH2
        '
        Me._CH2.Text = "File"
        Me._CH2.Width = 120
        '
        '_CH3
        '
        Me._CH3.Text = "Path"
        Me._CH3.Width = 200
        '
        '_CH4
        '
        Me._CH4.Text = "Size"
        Me._CH4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_CH5
        '
        Me._CH5.Text = "Create"
        Me._CH5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        '_CH6
        '
        Me._CH6.Text = "FullPath"
        Me._CH6.Width = 200
        '
        '_B_Wrt
        '
        Me._B_Wrt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._B_Wrt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._B_Wrt.Location = New System.Drawing.Point(379, 33)
        Me._B_Wrt.Name = "_B_Wrt"
        Me._B_Wrt.Size = New System.Drawing.Size(53, 24)
        Me._B_Wrt.TabIndex = 11
        Me._B_Wrt.Text = "書出し"
        '
        '_SFD
        '
        Me._SFD.DefaultExt = "csv"
        Me._SFD.Title = "csv保管ﾌｧｲﾙ選択"
        '
        '_SC1
        '
        Me._SC1.BackColor = System.Drawing.Color.Blue
        Me._SC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._SC1.Location = New System.Drawing.Point(0, 0)
        Me._SC1.Name = "_SC1"
        '
        '_SC1.Panel1
        '
        Me._SC1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me._SC1.Panel1.Controls.Add(Me._TV_Dir)
        '
        '_SC1.Panel2
        '
        Me._SC1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me._SC1.Panel2.Controls.Add(Me._SC2)
        Me._SC1.Size = New System.Drawing.Size(623, 345)
        Me._SC1.SplitterDistance = 130
        Me._SC1.TabIndex = 0
        '
        '_TV_Dir
        '
        Me._TV_Dir.AllowDrop = True
        Me._TV_Dir.CheckBoxes = False
        Me._TV_Dir.Dock = System.Windows.Forms.DockStyle.Fill
        Me._TV_Dir.FullRowSelect = False
        Me._TV_Dir.HideSelection = False
        Me._TV_Dir.ImageIndex = 0
        Me._TV_Dir.ImageKey = ""
        Me._TV_Dir.Indent = 19
        Me._TV_Dir.ItemHeight = 16
        Me._TV_Dir.LabelEdit = False
        Me._TV_Dir.LineColor = System.Drawing.Color.Black
        Me._TV_Dir.Location = New System.Drawing.Point(0, 0)
        Me._TV_Dir.Name = "_TV_Dir"
        Me._TV_Dir.OzEnableHover = False
        Me._TV_Dir.OzEnableThumb = False
        Me._TV_Dir.OzEnableZip = False
        Me._TV_Dir.OzSelectedDirectory = Nothing
        Me._TV_Dir.OzSelectedDrive = "C"
        Me._TV_Dir.PathSeparator = "\"
        Me._TV_Dir.Scrollable = True
        Me._TV_Dir.SelectedImageIndex = 0
        Me._TV_Dir.SelectedImageKey = ""
        Me._TV_Dir.SelectedNode = Nothing
        Me._TV_Dir.ShowLines = True
        Me._TV_Dir.ShowNodeToolTips = True
        Me._TV_Dir.ShowPlusMinus = True
        Me._TV_Dir.ShowRootLines = True
        Me._TV_Dir.Size = New System.Drawing.Size(130, 345)
        Me._TV_Dir.StateImageList = Nothing
        Me._TV_Dir.TabIndex = 1
        Me._TV_Dir.TreeViewNodeSorter = Nothing
        '
        '_SC2
        '
        Me._SC2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._SC2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me._SC2.Location = New System.Drawing.Point(0, 0)
        Me._SC2.Name = "_SC2"
        Me._SC2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        '_SC2.Panel1
        '
        Me._SC2.Panel1.Controls.Add(Me._GB_Dlm)
        Me._SC2.Panel1.Controls.Add(Me._GB_Enc)
        Me._SC2.Panel1.Controls.Add(Me._TB)
        Me._SC2.Panel1.Controls.Add(Me._B_Str)
        Me._SC2.Panel1.Controls.Add(Me._B_Wrt)
        Me._SC2.Panel1.Controls.Add(Me._B_End)
        Me._SC2.Panel1.Controls.Add(Me._CkBx_Sub)
        Me._SC2.Panel1.Controls.Add(Me._ChkB_Full)
        '
        '_SC2.Panel2
        '
        Me._SC2.Panel2.Controls.Add(Me._LV)
        Me._SC2.Size = New System.Drawing.Size(489, 345)
        Me._SC2.SplitterDistance = 66
        Me._SC2.SplitterWidth = 1
        Me._SC2.TabIndex = 0
        '
        '_GB_Dlm
        '
        Me._GB_Dlm.Controls.Add(Me._RB_DQ)
        Me._GB_Dlm.Controls.Add(Me._RB_SQ)
        Me._GB_Dlm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._GB_Dlm.Location = New System.Drawing.Point(183, 25)
        Me._GB_Dlm.Name = "_GB_Dlm"
        Me._GB_Dlm.Size = New System.Drawing.Size(73, 36)
        Me._GB_Dlm.TabIndex = 5
        Me._GB_Dlm.TabStop = False
        Me._GB_Dlm.Text = "引用符"
        Me._TT.SetToolTip(Me._GB_Dlm, "データの引用符")
        '
        '_RB_DQ
        '
        Me._RB_DQ.AutoSize = True
        Me._RB_DQ.Checked = True
        Me._RB_DQ.Location = New System.Drawing.Point(6, 12)
        Me._RB_DQ.Name = "_RB_DQ"
        Me._RB_DQ.Size = New System.Drawing.Size(29, 16)
        Me._RB_DQ.TabIndex = 1
        Me._RB_DQ.TabStop = True
        Me._RB_DQ.Text = """"
        Me._TT.SetToolTip(Me._RB_DQ, "ダブルクォーテーション")
        Me._RB_DQ.UseVisualStyleBackColor = True
        '
        '_RB_SQ
        '
        Me._RB_SQ.AutoSize = True
        Me._RB_SQ.Location = New System.Drawing.Point(36, 12)
        Me._RB_SQ.Name = "_RB_SQ"
        Me._RB_SQ.Size = New System.Drawing.Size(25, 16)
        Me._RB_SQ.TabIndex = 2
        Me._RB_SQ.Text = "'"
        Me._TT.SetToolTip(Me._RB_SQ, "シングルクォーテーション")
        Me._RB_SQ.UseVisualStyleBackColor = True
        '
        '_GB_Enc
        '
        Me._GB_Enc.Controls.Add(Me._RB_SJis)
        Me._GB_Enc.Controls.Add(Me._RB_Uni)
        Me._GB_Enc.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._GB_Enc.Location = New System.Drawing.Point(54, 25)
        Me._GB_Enc.Name = "_GB_Enc"
        Me._GB_Enc.Size = New System.Drawing.Size(127, 36)
        Me._GB_Enc.TabIndex = 4
        Me._GB_Enc.TabStop = False
        Me._GB_Enc.Text = "ｴﾝｺｰﾄﾞ"
        Me._TT.SetToolTip(Me._GB_Enc, "出力エンコード")
        '
        '_RB_SJis
        '
        Me._RB_SJis.AutoSize = True
        Me._RB_SJis.Checked = True
        Me._RB_SJis.Location = New System.Drawing.Point(6, 12)
        Me._RB_SJis.Name = "_RB_SJis"
        Me._RB_SJis.Size = New System.Drawing.Size(47, 16)
        Me._RB_SJis.TabIndex = 1
        Me._RB_SJis.TabStop = True
        Me._RB_SJis.Text = "SJIS"
        Me._TT.SetToolTip(Me._RB_SJis, "Shift-JIS")
        Me._RB_SJis.UseVisualStyleBackColor = True
        '
        '_RB_Uni
        '
        Me._RB_Uni.AutoSize = True
        Me._RB_Uni.Location = New System.Drawing.Point(53, 12)
        Me._RB_Uni.Name = "_RB_Uni"
        Me._RB_Uni.Size = New System.Drawing.Size(64, 16)
        Me._RB_Uni.TabIndex = 2
        Me._RB_Uni.Text = "Unicode"
        Me._TT.SetToolTip(Me._RB_Uni, "UTF-8")
        Me._RB_Uni.UseVisualStyleBackColor = True
        '
        '_CkBx_Sub
        '
        Me._CkBx_Sub.AutoSize = True
        Me._CkBx_Sub.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me._CkBx_Sub.Checked = True
        Me._CkBx_Sub.CheckState = System.Windows.Forms.CheckState.Checked
        Me._CkBx_Sub.Location = New System.Drawing.Point(8, 29)
        Me._CkBx_Sub.Name = "_CkBx_Sub"
        Me._CkBx_Sub.Size = New System.Drawing.Size(43, 30)
        Me._CkBx_Sub.TabIndex = 3
        Me._CkBx_Sub.Text = "SubDir"
        Me._TT.SetToolTip(Me._CkBx_Sub, "サブディレクトリも検索する")
        Me._CkBx_Sub.UseVisualStyleBackColor = True
        '
        '_ChkB_Full
        '
        Me._ChkB_Full.AutoSize = True
        Me._ChkB_Full.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me._ChkB_Full.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._ChkB_Full.Location = New System.Drawing.Point(260, 29)
        Me._ChkB_Full.Name = "_ChkB_Full"
        Me._ChkB_Full.Size = New System.Drawing.Size(67, 30)
        Me._ChkB_Full.TabIndex = 6
        Me._ChkB_Full.Text = "フルバスのみ"
        Me._TT.SetToolTip(Me._ChkB_Full, "出力データはフルパスのみ")
        Me._ChkB_Full.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CancelButton = Me._B_End
        Me.ClientSize = New System.Drawing.Size(623, 367)
        Me.Controls.Add(Me._SC1)
        Me.Controls.Add(Me._Sts)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FileList"
        Me._Sts.ResumeLayout(False)
        Me._Sts.PerformLayout()
        Me._SC1.Panel1.ResumeLayout(False)
        Me._SC1.Panel2.ResumeLayout(False)
        Me._SC1.ResumeLayout(False)
        Me._SC2.Panel1.ResumeLayout(False)
        Me._SC2.Panel1.PerformLayout()
        Me._SC2.Panel2.ResumeLayout(False)
        Me._SC2.ResumeLayout(False)
        Me._GB_Dlm.ResumeLayout(False)
        Me._GB_Dlm.PerformLayout()
        Me._GB_Enc.ResumeLayout(False)
        Me._GB_Enc.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
