<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class Main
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
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"收藏夹", "trht", "rth"}, 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("库", 1)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("家庭组", 2)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("用户文件夹", 3)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("计算机", 4)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("网络", 5)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("控制面板", 6)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("回收站", 7)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.lvNavigationPaneItems = New System.Windows.Forms.ListView()
        Me.IL = New System.Windows.Forms.ImageList(Me.components)
        Me.pDev = New System.Windows.Forms.Panel()
        Me.lllDev = New System.Windows.Forms.LinkLabel()
        Me.llDev = New System.Windows.Forms.Label()
        Me.pbDev = New System.Windows.Forms.PictureBox()
        Me.clRestoreSettings = New W7NPC.CommandLink()
        Me.clApplySettings = New W7NPC.CommandLink()
        Me.pDev.SuspendLayout()
        CType(Me.pbDev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lvNavigationPaneItems
        '
        Me.lvNavigationPaneItems.CheckBoxes = True
        Me.lvNavigationPaneItems.FullRowSelect = True
        ListViewItem1.StateImageIndex = 0
        ListViewItem1.ToolTipText = "{323CA680-C24D-4099-B94D-446DD2D7249E}"
        ListViewItem2.StateImageIndex = 0
        ListViewItem2.ToolTipText = "{031E4825-7B94-4dc3-B131-E946B44C8DD5}"
        ListViewItem3.StateImageIndex = 0
        ListViewItem3.ToolTipText = "{B4FB3F98-C1EA-428d-A78A-D1F5659CBA93}"
        ListViewItem4.StateImageIndex = 0
        ListViewItem4.ToolTipText = "{59031a47-3f72-44a7-89c5-5595fe6b30ee}"
        ListViewItem5.StateImageIndex = 0
        ListViewItem5.ToolTipText = "{20D04FE0-3AEA-1069-A2D8-08002B30309D}"
        ListViewItem6.StateImageIndex = 0
        ListViewItem6.ToolTipText = "{F02C1A0D-BE21-4350-88B0-7367FC96EF3C}"
        ListViewItem7.StateImageIndex = 0
        ListViewItem7.ToolTipText = "{26EE0668-A00A-44D7-9371-BEB064C98683}"
        ListViewItem8.StateImageIndex = 0
        ListViewItem8.ToolTipText = "{645FF040-5081-101B-9F08-00AA002F954E}"
        Me.lvNavigationPaneItems.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8})
        Me.lvNavigationPaneItems.LabelEdit = True
        Me.lvNavigationPaneItems.LargeImageList = Me.IL
        Me.lvNavigationPaneItems.Location = New System.Drawing.Point(12, 12)
        Me.lvNavigationPaneItems.MultiSelect = False
        Me.lvNavigationPaneItems.Name = "lvNavigationPaneItems"
        Me.lvNavigationPaneItems.Size = New System.Drawing.Size(147, 162)
        Me.lvNavigationPaneItems.SmallImageList = Me.IL
        Me.lvNavigationPaneItems.TabIndex = 0
        Me.lvNavigationPaneItems.TileSize = New System.Drawing.Size(125, 20)
        Me.lvNavigationPaneItems.UseCompatibleStateImageBehavior = False
        Me.lvNavigationPaneItems.View = System.Windows.Forms.View.SmallIcon
        '
        'IL
        '
        Me.IL.ImageStream = CType(resources.GetObject("IL.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IL.TransparentColor = System.Drawing.Color.Transparent
        Me.IL.Images.SetKeyName(0, "transparent.gif")
        Me.IL.Images.SetKeyName(1, "transparent.gif")
        Me.IL.Images.SetKeyName(2, "transparent.gif")
        Me.IL.Images.SetKeyName(3, "transparent.gif")
        Me.IL.Images.SetKeyName(4, "transparent.gif")
        Me.IL.Images.SetKeyName(5, "transparent.gif")
        Me.IL.Images.SetKeyName(6, "transparent.gif")
        Me.IL.Images.SetKeyName(7, "transparent.gif")
        '
        'pDev
        '
        Me.pDev.Controls.Add(Me.lllDev)
        Me.pDev.Controls.Add(Me.llDev)
        Me.pDev.Controls.Add(Me.pbDev)
        Me.pDev.Location = New System.Drawing.Point(165, 114)
        Me.pDev.Name = "pDev"
        Me.pDev.Size = New System.Drawing.Size(163, 60)
        Me.pDev.TabIndex = 3
        '
        'lllDev
        '
        Me.lllDev.Location = New System.Drawing.Point(50, 30)
        Me.lllDev.Name = "lllDev"
        Me.lllDev.Size = New System.Drawing.Size(113, 25)
        Me.lllDev.TabIndex = 2
        Me.lllDev.TabStop = True
        Me.lllDev.Text = "Alex Morgan"
        Me.lllDev.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'llDev
        '
        Me.llDev.Font = New System.Drawing.Font("Comic Sans MS", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llDev.Location = New System.Drawing.Point(50, 5)
        Me.llDev.Name = "llDev"
        Me.llDev.Size = New System.Drawing.Size(113, 25)
        Me.llDev.TabIndex = 1
        Me.llDev.Text = "示例作者"
        Me.llDev.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pbDev
        '
        Me.pbDev.Image = Global.W7NPC.My.Resources.Resources.DeveloperIcon
        Me.pbDev.Location = New System.Drawing.Point(0, 5)
        Me.pbDev.Name = "pbDev"
        Me.pbDev.Size = New System.Drawing.Size(50, 50)
        Me.pbDev.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbDev.TabIndex = 12
        Me.pbDev.TabStop = False
        '
        'clRestoreSettings
        '
        Me.clRestoreSettings.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.clRestoreSettings.Location = New System.Drawing.Point(165, 63)
        Me.clRestoreSettings.Name = "clRestoreSettings"
        Me.clRestoreSettings.Size = New System.Drawing.Size(163, 45)
        Me.clRestoreSettings.TabIndex = 2
        Me.clRestoreSettings.Text = "恢复设置"
        Me.clRestoreSettings.UseVisualStyleBackColor = True
        '
        'clApplySettings
        '
        Me.clApplySettings.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.clApplySettings.Location = New System.Drawing.Point(165, 12)
        Me.clApplySettings.Name = "clApplySettings"
        Me.clApplySettings.Size = New System.Drawing.Size(163, 45)
        Me.clApplySettings.TabIndex = 1
        Me.clApplySettings.Text = "应用设置"
        Me.clApplySettings.UseVisualStyleBackColor = True
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(340, 186)
        Me.Controls.Add(Me.lvNavigationPaneItems)
        Me.Controls.Add(Me.pDev)
        Me.Controls.Add(Me.clRestoreSettings)
        Me.Controls.Add(Me.clApplySettings)
        Me.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Main"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Windows 7 导航面板自定义"
        Me.TopMost = True
        Me.pDev.ResumeLayout(False)
        CType(Me.pbDev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvNavigationPaneItems As System.Windows.Forms.ListView
    Friend WithEvents clApplySettings As W7NPC.CommandLink
    Friend WithEvents clRestoreSettings As W7NPC.CommandLink
    Friend WithEvents pDev As System.Windows.Forms.Panel
    Friend WithEvents IL As System.Windows.Forms.ImageList
    Friend WithEvents lllDev As System.Windows.Forms.LinkLabel
    Friend WithEvents llDev As System.Windows.Forms.Label
    Friend WithEvents pbDev As System.Windows.Forms.PictureBox

End Class
