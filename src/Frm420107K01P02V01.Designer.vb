<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm420107K01P02V01
     
    Inherits jp.pelrora.LabelPrintClient.Z01I01V01.Forms.BaseSubForm

    'Form overrides Dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm420107K01P02V01))
        Me.lblUser = New jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
        Me.cmbUser = New jp.pelrora.LabelPrintClient.Z01I01V01.Controls.DropDown
        Me.lblGroup = New jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
        Me.lblGroupCD = New jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
        Me.lblGroupNM = New jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
        Me.lblUserNM = New jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
        Me.lblMember = New jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
        Me.lblMemberNM = New jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
        Me.grp1 = New System.Windows.Forms.Panel
        Me.grp2 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grp3 = New System.Windows.Forms.Panel
        Me.lblMenuText = New jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.編集ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.表示ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ヘルプToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblUserPage = New jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
        Me.lblRiyoKiyakuPage = New jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
        CType(Me.lblUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGroupCD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblGroupNM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUserNM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMember, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMemberNM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.lblMenuText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUserPage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRiyoKiyakuPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Group = Nothing
        Me.lblUser.GuideText = Nothing
        Me.lblUser.Location = New System.Drawing.Point(41, 116)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(45, 12)
        Me.lblUser.TabIndex = 1
        Me.lblUser.Text = "ユーザー"
        Me.lblUser.Value = "ユーザー"
        '
        'cmbUser
        '
        Me.cmbUser.BackColor = System.Drawing.Color.White
        Me.cmbUser.BgColor = System.Drawing.Color.White
        Me.cmbUser.CanCustomize = True
        Me.cmbUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUser.DropDownWidth = 260
        Me.cmbUser.FocusColor = System.Drawing.Color.LightBlue
        Me.cmbUser.FormattingEnabled = True
        Me.cmbUser.Group = Nothing
        Me.cmbUser.GuideText = Nothing
        Me.cmbUser.IsRequired = False
        Me.cmbUser.KBN_NAME = Nothing
        Me.cmbUser.Location = New System.Drawing.Point(99, 112)
        Me.cmbUser.Name = "cmbUser"
        Me.cmbUser.Size = New System.Drawing.Size(142, 20)
        Me.cmbUser.TabIndex = 2
        Me.cmbUser.Value = ""
        '
        'lblGroup
        '
        Me.lblGroup.AutoSize = True
        Me.lblGroup.Group = Nothing
        Me.lblGroup.GuideText = Nothing
        Me.lblGroup.Location = New System.Drawing.Point(41, 97)
        Me.lblGroup.Name = "lblGroup"
        Me.lblGroup.Size = New System.Drawing.Size(43, 12)
        Me.lblGroup.TabIndex = 1
        Me.lblGroup.Text = "グループ"
        Me.lblGroup.Value = "グループ"
        '
        'lblGroupCD
        '
        Me.lblGroupCD.AutoSize = True
        Me.lblGroupCD.Group = Nothing
        Me.lblGroupCD.GuideText = Nothing
        Me.lblGroupCD.Location = New System.Drawing.Point(247, 97)
        Me.lblGroupCD.Name = "lblGroupCD"
        Me.lblGroupCD.Size = New System.Drawing.Size(43, 12)
        Me.lblGroupCD.TabIndex = 1
        Me.lblGroupCD.Text = "グループ"
        Me.lblGroupCD.Value = "グループ"
        Me.lblGroupCD.Visible = False
        '
        'lblGroupNM
        '
        Me.lblGroupNM.AutoSize = True
        Me.lblGroupNM.Group = Nothing
        Me.lblGroupNM.GuideText = Nothing
        Me.lblGroupNM.Location = New System.Drawing.Point(97, 97)
        Me.lblGroupNM.Name = "lblGroupNM"
        Me.lblGroupNM.Size = New System.Drawing.Size(43, 12)
        Me.lblGroupNM.TabIndex = 1
        Me.lblGroupNM.Text = "グループ"
        Me.lblGroupNM.Value = "グループ"
        '
        'lblUserNM
        '
        Me.lblUserNM.AutoSize = True
        Me.lblUserNM.Group = Nothing
        Me.lblUserNM.GuideText = Nothing
        Me.lblUserNM.Location = New System.Drawing.Point(247, 116)
        Me.lblUserNM.Name = "lblUserNM"
        Me.lblUserNM.Size = New System.Drawing.Size(45, 12)
        Me.lblUserNM.TabIndex = 1
        Me.lblUserNM.Text = "ユーザー"
        Me.lblUserNM.Value = "ユーザー"
        Me.lblUserNM.Visible = False
        '
        'lblMember
        '
        Me.lblMember.AutoSize = True
        Me.lblMember.Group = Nothing
        Me.lblMember.GuideText = Nothing
        Me.lblMember.Location = New System.Drawing.Point(41, 78)
        Me.lblMember.Name = "lblMember"
        Me.lblMember.Size = New System.Drawing.Size(53, 12)
        Me.lblMember.TabIndex = 1
        Me.lblMember.Text = "会員番号"
        Me.lblMember.Value = "会員番号"
        '
        'lblMemberNM
        '
        Me.lblMemberNM.AutoSize = True
        Me.lblMemberNM.Group = Nothing
        Me.lblMemberNM.GuideText = Nothing
        Me.lblMemberNM.Location = New System.Drawing.Point(97, 78)
        Me.lblMemberNM.Name = "lblMemberNM"
        Me.lblMemberNM.Size = New System.Drawing.Size(53, 12)
        Me.lblMemberNM.TabIndex = 1
        Me.lblMemberNM.Text = "会員番号"
        Me.lblMemberNM.Value = "会員番号"
        '
        'grp1
        '
        Me.grp1.Location = New System.Drawing.Point(355, 140)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(112, 53)
        Me.grp1.TabIndex = 6
        '
        'grp2
        '
        Me.grp2.Location = New System.Drawing.Point(6, 39)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(112, 53)
        Me.grp2.TabIndex = 7
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grp3)
        Me.GroupBox1.Controls.Add(Me.lblMenuText)
        Me.GroupBox1.Controls.Add(Me.grp2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 194)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(461, 157)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'grp3
        '
        Me.grp3.Location = New System.Drawing.Point(6, 91)
        Me.grp3.Name = "grp3"
        Me.grp3.Size = New System.Drawing.Size(112, 53)
        Me.grp3.TabIndex = 8
        '
        'lblMenuText
        '
        Me.lblMenuText.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMenuText.Group = Nothing
        Me.lblMenuText.GuideText = Nothing
        Me.lblMenuText.Location = New System.Drawing.Point(6, 15)
        Me.lblMenuText.Name = "lblMenuText"
        Me.lblMenuText.Size = New System.Drawing.Size(449, 20)
        Me.lblMenuText.TabIndex = 10
        Me.lblMenuText.Value = ""
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.編集ToolStripMenuItem, Me.表示ToolStripMenuItem, Me.ヘルプToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(481, 24)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.ファイルToolStripMenuItem.Text = "ファイル(&F)"
        '
        '編集ToolStripMenuItem
        '
        Me.編集ToolStripMenuItem.Name = "編集ToolStripMenuItem"
        Me.編集ToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.編集ToolStripMenuItem.Text = "編集(&E)"
        '
        '表示ToolStripMenuItem
        '
        Me.表示ToolStripMenuItem.Name = "表示ToolStripMenuItem"
        Me.表示ToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.表示ToolStripMenuItem.Text = "表示(&V)"
        '
        'ヘルプToolStripMenuItem
        '
        Me.ヘルプToolStripMenuItem.Name = "ヘルプToolStripMenuItem"
        Me.ヘルプToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.ヘルプToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 31)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(155, 36)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'lblUserPage
        '
        Me.lblUserPage.AutoSize = True
        Me.lblUserPage.Group = Nothing
        Me.lblUserPage.GuideText = Nothing
        Me.lblUserPage.Location = New System.Drawing.Point(374, 31)
        Me.lblUserPage.Name = "lblUserPage"
        Me.lblUserPage.Size = New System.Drawing.Size(99, 12)
        Me.lblUserPage.TabIndex = 11
        Me.lblUserPage.Text = "ユーザー専用ページ"
        Me.lblUserPage.Value = "ユーザー専用ページ"
        '
        'lblRiyoKiyakuPage
        '
        Me.lblRiyoKiyakuPage.AutoSize = True
        Me.lblRiyoKiyakuPage.Group = Nothing
        Me.lblRiyoKiyakuPage.GuideText = Nothing
        Me.lblRiyoKiyakuPage.Location = New System.Drawing.Point(311, 31)
        Me.lblRiyoKiyakuPage.Name = "lblRiyoKiyakuPage"
        Me.lblRiyoKiyakuPage.Size = New System.Drawing.Size(53, 12)
        Me.lblRiyoKiyakuPage.TabIndex = 12
        Me.lblRiyoKiyakuPage.Text = "利用規約"
        Me.lblRiyoKiyakuPage.Value = "利用規約"
        '
        'Frm420107K01P02V01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(481, 356)
        Me.Controls.Add(Me.lblRiyoKiyakuPage)
        Me.Controls.Add(Me.lblUserPage)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.cmbUser)
        Me.Controls.Add(Me.lblUserNM)
        Me.Controls.Add(Me.lblGroupNM)
        Me.Controls.Add(Me.lblGroupCD)
        Me.Controls.Add(Me.lblMemberNM)
        Me.Controls.Add(Me.lblMember)
        Me.Controls.Add(Me.lblGroup)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Frm420107K01P02V01"
        Me.Text = "ゆうプリR　スタートメニュー"
        CType(Me.lblUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGroupCD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblGroupNM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUserNM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMember, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMemberNM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.lblMenuText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUserPage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRiyoKiyakuPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblUser As jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
    Friend WithEvents cmbUser As jp.pelrora.LabelPrintClient.Z01I01V01.Controls.DropDown
    Friend WithEvents lblGroup As jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
    Friend WithEvents lblGroupCD As jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
    Friend WithEvents lblGroupNM As jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
    Friend WithEvents lblUserNM As jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
    Friend WithEvents lblMember As jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
    Friend WithEvents lblMemberNM As jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
    Friend WithEvents grp1 As System.Windows.Forms.Panel
    Friend WithEvents grp2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grp3 As System.Windows.Forms.Panel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 表示ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMenuText As jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblUserPage As jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
    Friend WithEvents lblRiyoKiyakuPage As jp.pelrora.LabelPrintClient.Z01I01V01.Controls.LabelEx
End Class
