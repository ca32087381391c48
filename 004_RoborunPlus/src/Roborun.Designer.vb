Partial Class Roborun
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeFormatStyle1 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle()
        Dim BorderCornerShape1 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Dim ListItemColorStyle1 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle()
        Dim ItemFormatStyle1 As LidorSystems.IntegralUI.Lists.Style.ListItemFormatStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemFormatStyle()
        Dim BorderCornerShape2 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape()
        Dim TreeNode2 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode3 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode4 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode5 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode6 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode7 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode8 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode9 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode10 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode11 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode12 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode13 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode14 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode15 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode16 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode17 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode18 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode19 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode20 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode21 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode22 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode23 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode24 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode25 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode26 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode27 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode28 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode29 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode30 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode31 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode32 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode33 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode34 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode35 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode36 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode37 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode38 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode39 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode40 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode41 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode42 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode43 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode44 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode45 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode46 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode47 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode48 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode49 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode50 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode51 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode52 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode53 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode54 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode55 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode56 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode57 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode58 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode59 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode60 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode61 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode62 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode63 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode64 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode65 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode66 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode67 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode68 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode69 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode70 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode71 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode72 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode73 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode74 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode75 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode76 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode77 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode78 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode79 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode80 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode81 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode82 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode83 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode84 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode85 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode86 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode87 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode88 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode89 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode90 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode91 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode92 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode93 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode94 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode95 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode96 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode97 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode98 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode99 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode100 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode101 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode102 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode103 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode104 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode105 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode106 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode107 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode108 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode109 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode110 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode111 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode112 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode113 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode114 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode115 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode116 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode117 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode118 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode119 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode120 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode121 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode122 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode123 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode124 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode125 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode126 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode127 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode128 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode129 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode130 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode131 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode132 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode133 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode134 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode135 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode136 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode137 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode138 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode139 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode140 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode141 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode142 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode143 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode144 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode145 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode146 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode147 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode148 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim ListItemColorStyle2 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle()
        Dim WatermarkImage1 As LidorSystems.IntegralUI.Style.WatermarkImage = New LidorSystems.IntegralUI.Style.WatermarkImage()
        Dim ListItemColorStyle3 As LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle = New LidorSystems.IntegralUI.Lists.Style.ListItemColorStyle()
        Dim TreeNode149 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode150 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode151 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode152 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode153 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode154 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode155 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode156 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode157 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode158 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode159 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode160 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode161 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode162 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode163 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode164 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode165 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode166 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode167 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode168 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode169 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode170 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode171 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode172 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode173 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim TreeNode174 As LidorSystems.IntegralUI.Lists.TreeNode = New LidorSystems.IntegralUI.Lists.TreeNode()
        Dim WatermarkImage2 As LidorSystems.IntegralUI.Style.WatermarkImage = New LidorSystems.IntegralUI.Style.WatermarkImage()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Roborun))
        Me.treeControlBoard = New LidorSystems.IntegralUI.Lists.TreeView()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.TabConfig = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.btnUpdateFirmware = New System.Windows.Forms.Button()
        Me.btnUpdateFirmwareUSB = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.picExpandAll1 = New System.Windows.Forms.PictureBox()
        Me.picCollapseAll1 = New System.Windows.Forms.PictureBox()
        Me.btnCalibrateGyroZero = New System.Windows.Forms.Button()
        Me.btnSaveToController = New System.Windows.Forms.Button()
        Me.btnLoadFromController = New System.Windows.Forms.Button()
        Me.btnLoadFromDisk = New System.Windows.Forms.Button()
        Me.btnSaveToDisk = New System.Windows.Forms.Button()
        Me.btnRestoreFactoryDefaults = New System.Windows.Forms.Button()
        Me.btnCalibrateZero = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.StopButton = New System.Windows.Forms.Button()
        Me.TxData1 = New System.Windows.Forms.TextBox()
        Me.SendButton1 = New System.Windows.Forms.Button()
        Me.SendButton2 = New System.Windows.Forms.Button()
        Me.SendButton3 = New System.Windows.Forms.Button()
        Me.SendButton4 = New System.Windows.Forms.Button()
        Me.SendButton5 = New System.Windows.Forms.Button()
        Me.TxData2 = New System.Windows.Forms.TextBox()
        Me.TxData10 = New System.Windows.Forms.TextBox()
        Me.TxData3 = New System.Windows.Forms.TextBox()
        Me.TxData8 = New System.Windows.Forms.TextBox()
        Me.TxData4 = New System.Windows.Forms.TextBox()
        Me.TxData9 = New System.Windows.Forms.TextBox()
        Me.TxData5 = New System.Windows.Forms.TextBox()
        Me.TxData7 = New System.Windows.Forms.TextBox()
        Me.TxData6 = New System.Windows.Forms.TextBox()
        Me.SendButton10 = New System.Windows.Forms.Button()
        Me.SendButton6 = New System.Windows.Forms.Button()
        Me.SendButton8 = New System.Windows.Forms.Button()
        Me.SendButton7 = New System.Windows.Forms.Button()
        Me.SendButton9 = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.LogViewer1 = New RoborunPlus.TreeDesigner.UserControls.LogViewerControl()
        Me.btnUpdatePowerLogic = New System.Windows.Forms.Button()
        Me.btnUpdateControllerLogic = New System.Windows.Forms.Button()
        Me.btnAddRemoveLock = New System.Windows.Forms.Button()
        Me.treePowerBoard = New LidorSystems.IntegralUI.Lists.TreeView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkControllerAutoConfigure = New System.Windows.Forms.CheckBox()
        Me.tpTrackSensorRun = New System.Windows.Forms.TabPage()
        Me.ctrlTrackSensorRun = New RoborunPlus.TrackSensorRunControl()
        Me.tpFlowSensorRun = New System.Windows.Forms.TabPage()
        Me.ctrlFlowSensorRun = New RoborunPlus.FlowSensorRunControl()
        Me.TabTuning = New System.Windows.Forms.TabPage()
        Me.tpSyntax = New System.Windows.Forms.TabPage()
        Me.syntaxEditor = New Evrelio.MicroBasic.Editor()
        Me.TextBox7 = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.TrackBar5 = New System.Windows.Forms.TrackBar()
        Me.TrackBar4 = New System.Windows.Forms.TrackBar()
        Me.RadioButton37 = New System.Windows.Forms.RadioButton()
        Me.RadioButton38 = New System.Windows.Forms.RadioButton()
        Me.RadioButton39 = New System.Windows.Forms.RadioButton()
        Me.RadioButton40 = New System.Windows.Forms.RadioButton()
        Me.RadioButton41 = New System.Windows.Forms.RadioButton()
        Me.RadioButton42 = New System.Windows.Forms.RadioButton()
        Me.RadioButton43 = New System.Windows.Forms.RadioButton()
        Me.RadioButton44 = New System.Windows.Forms.RadioButton()
        Me.RadioButton22 = New System.Windows.Forms.RadioButton()
        Me.RadioButton21 = New System.Windows.Forms.RadioButton()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton28 = New System.Windows.Forms.RadioButton()
        Me.RadioButton29 = New System.Windows.Forms.RadioButton()
        Me.RadioButton30 = New System.Windows.Forms.RadioButton()
        Me.RadioButton31 = New System.Windows.Forms.RadioButton()
        Me.RadioButton32 = New System.Windows.Forms.RadioButton()
        Me.RadioButton33 = New System.Windows.Forms.RadioButton()
        Me.RadioButton48 = New System.Windows.Forms.RadioButton()
        Me.RadioButton49 = New System.Windows.Forms.RadioButton()
        Me.RadioButton50 = New System.Windows.Forms.RadioButton()
        Me.RadioButton51 = New System.Windows.Forms.RadioButton()
        Me.RadioButton52 = New System.Windows.Forms.RadioButton()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TextBox9 = New System.Windows.Forms.TextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.TextBox12 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.TextBox14 = New System.Windows.Forms.TextBox()
        Me.TextBox15 = New System.Windows.Forms.TextBox()
        Me.TextBox16 = New System.Windows.Forms.TextBox()
        Me.TextBox17 = New System.Windows.Forms.TextBox()
        Me.TextBox18 = New System.Windows.Forms.TextBox()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.TextBox19 = New System.Windows.Forms.TextBox()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.TextBox20 = New System.Windows.Forms.TextBox()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.TrackBar3 = New System.Windows.Forms.TrackBar()
        Me.TrackBar6 = New System.Windows.Forms.TrackBar()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.TextBox21 = New System.Windows.Forms.TextBox()
        Me.TextBox22 = New System.Windows.Forms.TextBox()
        Me.TextBox23 = New System.Windows.Forms.TextBox()
        Me.TextBox24 = New System.Windows.Forms.TextBox()
        Me.TextBox46 = New System.Windows.Forms.TextBox()
        Me.TextBox47 = New System.Windows.Forms.TextBox()
        Me.TextBox48 = New System.Windows.Forms.TextBox()
        Me.TextBox49 = New System.Windows.Forms.TextBox()
        Me.TextBox50 = New System.Windows.Forms.TextBox()
        Me.TextBox51 = New System.Windows.Forms.TextBox()
        Me.TextBox52 = New System.Windows.Forms.TextBox()
        Me.TextBox53 = New System.Windows.Forms.TextBox()
        Me.TextBox54 = New System.Windows.Forms.TextBox()
        Me.TextBox55 = New System.Windows.Forms.TextBox()
        Me.TextBox56 = New System.Windows.Forms.TextBox()
        Me.TextBox57 = New System.Windows.Forms.TextBox()
        Me.TextBox58 = New System.Windows.Forms.TextBox()
        Me.TextBox59 = New System.Windows.Forms.TextBox()
        Me.TextBox60 = New System.Windows.Forms.TextBox()
        Me.TextBox61 = New System.Windows.Forms.TextBox()
        Me.TextBox62 = New System.Windows.Forms.TextBox()
        Me.TextBox63 = New System.Windows.Forms.TextBox()
        Me.TextBox64 = New System.Windows.Forms.TextBox()
        Me.TextBox65 = New System.Windows.Forms.TextBox()
        Me.ComboBox17 = New System.Windows.Forms.ComboBox()
        Me.ComboBox18 = New System.Windows.Forms.ComboBox()
        Me.ComboBox19 = New System.Windows.Forms.ComboBox()
        Me.ComboBox20 = New System.Windows.Forms.ComboBox()
        Me.ComboBox21 = New System.Windows.Forms.ComboBox()
        Me.ComboBox22 = New System.Windows.Forms.ComboBox()
        Me.ComboBox23 = New System.Windows.Forms.ComboBox()
        Me.ComboBox24 = New System.Windows.Forms.ComboBox()
        Me.RadioButton53 = New System.Windows.Forms.RadioButton()
        Me.RadioButton54 = New System.Windows.Forms.RadioButton()
        Me.RadioButton55 = New System.Windows.Forms.RadioButton()
        Me.RadioButton56 = New System.Windows.Forms.RadioButton()
        Me.RadioButton57 = New System.Windows.Forms.RadioButton()
        Me.RadioButton58 = New System.Windows.Forms.RadioButton()
        Me.RadioButton59 = New System.Windows.Forms.RadioButton()
        Me.RadioButton60 = New System.Windows.Forms.RadioButton()
        Me.RadioButton61 = New System.Windows.Forms.RadioButton()
        Me.RadioButton84 = New System.Windows.Forms.RadioButton()
        Me.RadioButton85 = New System.Windows.Forms.RadioButton()
        Me.RadioButton86 = New System.Windows.Forms.RadioButton()
        Me.RadioButton87 = New System.Windows.Forms.RadioButton()
        Me.RadioButton88 = New System.Windows.Forms.RadioButton()
        Me.RadioButton89 = New System.Windows.Forms.RadioButton()
        Me.RadioButton90 = New System.Windows.Forms.RadioButton()
        Me.RadioButton91 = New System.Windows.Forms.RadioButton()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.Button50 = New System.Windows.Forms.Button()
        Me.Button51 = New System.Windows.Forms.Button()
        Me.Button52 = New System.Windows.Forms.Button()
        Me.Button53 = New System.Windows.Forms.Button()
        Me.TextBox66 = New System.Windows.Forms.TextBox()
        Me.Button54 = New System.Windows.Forms.Button()
        Me.Button55 = New System.Windows.Forms.Button()
        Me.TextBox67 = New System.Windows.Forms.TextBox()
        Me.Button56 = New System.Windows.Forms.Button()
        Me.Button57 = New System.Windows.Forms.Button()
        Me.Button58 = New System.Windows.Forms.Button()
        Me.TrackBar7 = New System.Windows.Forms.TrackBar()
        Me.TrackBar8 = New System.Windows.Forms.TrackBar()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TextBox94 = New System.Windows.Forms.TextBox()
        Me.TextBox95 = New System.Windows.Forms.TextBox()
        Me.TextBox96 = New System.Windows.Forms.TextBox()
        Me.TextBox97 = New System.Windows.Forms.TextBox()
        Me.TextBox98 = New System.Windows.Forms.TextBox()
        Me.TextBox99 = New System.Windows.Forms.TextBox()
        Me.dlgLoadProfile = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSaveProfile = New System.Windows.Forms.SaveFileDialog()
        Me.chkWorkOffline = New System.Windows.Forms.CheckBox()
        Me.ddlPowerBoard = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.timerCheckController = New System.Windows.Forms.Timer(Me.components)
        Me.workerSaveToController = New System.ComponentModel.BackgroundWorker()
        Me.ilStop = New System.Windows.Forms.ImageList(Me.components)
        Me.stripStatus = New System.Windows.Forms.StatusStrip()
        Me.lblPortsList = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblPortStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblFID = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblDeviceStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.workerLoadFromController = New System.ComponentModel.BackgroundWorker()
        Me.lblApplicationTitle = New System.Windows.Forms.Label()
        Me.lblRevision = New System.Windows.Forms.Label()
        Me.AxStrip1 = New AxSTRIPLib.AxStrip()
        Me.AxStrip3 = New AxSTRIPLib.AxStrip()
        Me.btnViewPinout = New System.Windows.Forms.Button()
        Me.workerDownloadCode = New System.ComponentModel.BackgroundWorker()
        Me.timerChangeList = New System.Windows.Forms.Timer(Me.components)
        Me.timerRevision = New System.Windows.Forms.Timer(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.ddlComPort = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnUpdateScript = New System.Windows.Forms.Button()
        Me.btnRestart = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LogoBox = New System.Windows.Forms.PictureBox()
        Me.btnEmergencyStop = New System.Windows.Forms.Button()
        Me.device = New RoborunPlus.DeviceHelpers.RoboRunDevice(Me.components)
        Me.tpAHRS = New System.Windows.Forms.TabPage()
        Me.ctrlAHRS = New RoborunPlus.AHRSRunControl()
        CType(Me.treeControlBoard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain.SuspendLayout()
        Me.TabConfig.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.picExpandAll1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCollapseAll1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.treePowerBoard, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTrackSensorRun.SuspendLayout()
        Me.tpFlowSensorRun.SuspendLayout()
        Me.tpSyntax.SuspendLayout()
        CType(Me.TrackBar5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stripStatus.SuspendLayout()
        CType(Me.AxStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxStrip3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAHRS.SuspendLayout()
        Me.SuspendLayout()
        '
        'treeControlBoard
        '
        Me.treeControlBoard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.treeControlBoard.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.treeControlBoard.ContentPanel.Location = New System.Drawing.Point(2, 2)
        Me.treeControlBoard.ContentPanel.Name = ""
        Me.treeControlBoard.ContentPanel.Size = New System.Drawing.Size(378, 404)
        Me.treeControlBoard.ContentPanel.TabIndex = 3
        Me.treeControlBoard.ContentPanel.TabStop = False
        Me.treeControlBoard.Cursor = System.Windows.Forms.Cursors.Default
        BorderCornerShape1.BottomLeft = CType(2, LidorSystems.IntegralUI.Style.CornerShape)
        BorderCornerShape1.BottomRight = CType(2, LidorSystems.IntegralUI.Style.CornerShape)
        BorderCornerShape1.TopLeft = CType(2, LidorSystems.IntegralUI.Style.CornerShape)
        BorderCornerShape1.TopRight = CType(2, LidorSystems.IntegralUI.Style.CornerShape)
        TreeFormatStyle1.BorderCornerShape = BorderCornerShape1
        TreeFormatStyle1.LineStyle = CType(2, LidorSystems.IntegralUI.Style.LineStyle)
        Me.treeControlBoard.FormatStyle = TreeFormatStyle1
        ListItemColorStyle1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        ListItemColorStyle1.FillStyle = CType(0, LidorSystems.IntegralUI.Style.FillStyle)
        Me.treeControlBoard.HoverNodeStyle = ListItemColorStyle1
        Me.treeControlBoard.ItemHighlightType = CType(2, LidorSystems.IntegralUI.Lists.ListItemHighlightType)
        Me.treeControlBoard.Location = New System.Drawing.Point(16, 39)
        Me.treeControlBoard.Name = "treeControlBoard"
        BorderCornerShape2.BottomLeft = CType(2, LidorSystems.IntegralUI.Style.CornerShape)
        BorderCornerShape2.BottomRight = CType(2, LidorSystems.IntegralUI.Style.CornerShape)
        BorderCornerShape2.TopLeft = CType(2, LidorSystems.IntegralUI.Style.CornerShape)
        BorderCornerShape2.TopRight = CType(2, LidorSystems.IntegralUI.Style.CornerShape)
        ItemFormatStyle1.BorderCornerShape = BorderCornerShape2
        Me.treeControlBoard.NodeFormatStyle = ItemFormatStyle1
        TreeNode2.TagString = "370;Priority 1: %Control%;Priority 1: <u>%ControlText%</u>;NodeComboBox;COMMAND_PR" & _
            "IORITY;0;0;121"
        TreeNode2.Text = "Priority 1"
        TreeNode3.TagString = "371;Priority 2: %Control%;Priority 2: <u>%ControlText%</u>;NodeComboBox;COMMAND_PR" & _
            "IORITY;1;0;121"
        TreeNode3.Text = "Priority 2"
        TreeNode4.TagString = "372;Priority 3: %Control%;Priority 3: <u>%ControlText%</u>;NodeComboBox;COMMAND_PR" & _
            "IORITY;3;0;121"
        TreeNode4.Text = "Priority 3"
        TreeNode5.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode2, TreeNode3, TreeNode4})
        TreeNode5.Text = "Command Priorities"
        TreeNode6.TagString = "380;Watchdog (s): %Control%;Watchdog (s): <u>%ControlText%</u>;NodeTextBox;NoLooku" & _
            "p;0;255;131"
        TreeNode6.Text = "Watchdog (s)"
        TreeNode7.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode6})
        TreeNode7.Text = "RS232 Safety"
        TreeNode8.TagString = "381;Keep within Min/Max: %Control%;Keep within Min/Max: <u>%ControlText%</u>;NodeC" & _
            "omboBox;ENABLE_DISABLE;1;0;121"
        TreeNode8.Text = "Keep within Min/Max"
        TreeNode9.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode8})
        TreeNode9.Text = "Pulse Safety"
        TreeNode10.TagString = "382;Center to Start: %Control%;Center to Start: <u>%ControlText%</u>;NodeComboBox;" & _
            "ENABLE_DISABLE;1;0;121"
        TreeNode10.Text = "Center to Start"
        TreeNode11.TagString = "383;Keep within Min/Max: %Control%;Keep within Min/Max: <u>%ControlText%</u>;NodeC" & _
            "omboBox;ENABLE_DISABLE;1;0;121"
        TreeNode11.Text = "Keep within Min/Max"
        TreeNode12.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode10, TreeNode11})
        TreeNode12.Text = "Analog Safety"
        TreeNode13.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode7, TreeNode9, TreeNode12})
        TreeNode13.Text = "Command Safety"
        TreeNode14.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode5, TreeNode13})
        TreeNode14.Text = "Commands"
        TreeNode15.TagString = "0;Active Level: %Control%;Active Level: <u>%ControlText%</u>;NodeComboBox;DIN_LEVE" & _
            "L;0;0;121"
        TreeNode15.Text = "Active Level"
        TreeNode16.TagString = "40;Action: %Control%;Action: <u>%ControlText%</u>;NodeCheckComboBox;DIN_ACTION;0;0" & _
            ";121;1,2,3,4"
        TreeNode16.Text = "Action"
        TreeNode17.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode15, TreeNode16})
        TreeNode17.Text = "DIN1"
        TreeNode18.TagString = "1;Active Level: %Control%;Active Level: <u>%ControlText%</u>;NodeComboBox;DIN_LEVE" & _
            "L;0;0;121"
        TreeNode18.Text = "Active Level"
        TreeNode19.TagString = "41;Action: %Control%;Action: <u>%ControlText%</u>;NodeCheckComboBox;DIN_ACTION;0;0" & _
            ";121;1,2,3,4"
        TreeNode19.Text = "Action"
        TreeNode20.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode18, TreeNode19})
        TreeNode20.Text = "DIN2"
        TreeNode21.TagString = "2;Active Level: %Control%;Active Level: <u>%ControlText%</u>;NodeComboBox;DIN_LEVE" & _
            "L;0;0;121"
        TreeNode21.Text = "Active Level"
        TreeNode22.TagString = "42;Action: %Control%;Action: <u>%ControlText%</u>;NodeCheckComboBox;DIN_ACTION;0;0" & _
            ";121;1,2,3,4"
        TreeNode22.Text = "Action"
        TreeNode23.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode21, TreeNode22})
        TreeNode23.Text = "DIN3"
        TreeNode24.TagString = "3;Active Level: %Control%;Active Level: <u>%ControlText%</u>;NodeComboBox;DIN_LEVE" & _
            "L;0;0;121"
        TreeNode24.Text = "Active Level"
        TreeNode25.TagString = "43;Action: %Control%;Action: <u>%ControlText%</u>;NodeCheckComboBox;DIN_ACTION;0;0" & _
            ";121;1,2,3,4"
        TreeNode25.Text = "Action"
        TreeNode26.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode24, TreeNode25})
        TreeNode26.Text = "DIN4"
        TreeNode27.TagString = "4;Active Level: %Control%;Active Level: <u>%ControlText%</u>;NodeComboBox;DIN_LEVE" & _
            "L;0;0;121"
        TreeNode27.Text = "Active Level"
        TreeNode28.TagString = "44;Action: %Control%;Action: <u>%ControlText%</u>;NodeCheckComboBox;DIN_ACTION;0;0" & _
            ";121;1,2,3,4"
        TreeNode28.Text = "Action"
        TreeNode29.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode27, TreeNode28})
        TreeNode29.Text = "DIN5"
        TreeNode30.TagString = "5;Active Level: %Control%;Active Level: <u>%ControlText%</u>;NodeComboBox;DIN_LEVE" & _
            "L;0;0;121"
        TreeNode30.Text = "Active Level"
        TreeNode31.TagString = "45;Action: %Control%;Action: <u>%ControlText%</u>;NodeCheckComboBox;DIN_ACTION;0;0" & _
            ";121;1,2,3,4"
        TreeNode31.Text = "Action"
        TreeNode32.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode30, TreeNode31})
        TreeNode32.Text = "DIN6"
        TreeNode33.TagString = "6;Active Level: %Control%;Active Level: <u>%ControlText%</u>;NodeComboBox;DIN_LEVE" & _
            "L;0;0;121"
        TreeNode33.Text = "Active Level"
        TreeNode34.TagString = "46;Action: %Control%;Action: <u>%ControlText%</u>;NodeCheckComboBox;DIN_ACTION;0;0" & _
            ";121;1,2,3,4"
        TreeNode34.Text = "Action"
        TreeNode35.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode33, TreeNode34})
        TreeNode35.Text = "DIN7"
        TreeNode36.TagString = "7;Active Level: %Control%;Active Level: <u>%ControlText%</u>;NodeComboBox;DIN_LEVE" & _
            "L;0;0;121"
        TreeNode36.Text = "Active Level"
        TreeNode37.TagString = "47;Action: %Control%;Action: <u>%ControlText%</u>;NodeCheckComboBox;DIN_ACTION;0;0" & _
            ";121;1,2,3,4"
        TreeNode37.Text = "Action"
        TreeNode38.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode36, TreeNode37})
        TreeNode38.Text = "DIN8"
        TreeNode39.TagString = "8;Active Level: %Control%;Active Level: <u>%ControlText%</u>;NodeComboBox;DIN_LEVE" & _
            "L;0;0;121"
        TreeNode39.Text = "Active Level"
        TreeNode40.TagString = "48;Action: %Control%;Action: <u>%ControlText%</u>;NodeCheckComboBox;DIN_ACTION;0;0" & _
            ";121;1,2,3,4"
        TreeNode40.Text = "Action"
        TreeNode41.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode39, TreeNode40})
        TreeNode41.Text = "DIN9"
        TreeNode42.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode17, TreeNode20, TreeNode23, TreeNode26, TreeNode29, TreeNode32, TreeNode35, TreeNode38, TreeNode41})
        TreeNode42.Text = "Digital Inputs"
        TreeNode43.TagString = "80;Activate when: %Control%;Activate when: <u>%ControlText%</u>;NodeComboBox;DOUT" & _
            "_TRIGGER;0;0;121"
        TreeNode43.Text = "Activate when"
        TreeNode44.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode43})
        TreeNode44.Text = "DOUT1"
        TreeNode45.TagString = "81;Activate when: %Control%;Activate when: <u>%ControlText%</u>;NodeComboBox;DOUT" & _
            "_TRIGGER;0;0;121"
        TreeNode45.Text = "Activate when"
        TreeNode46.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode45})
        TreeNode46.Text = "DOUT2"
        TreeNode47.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode44, TreeNode46})
        TreeNode47.Selected = True
        TreeNode47.Text = "Digital Outputs"
        TreeNode48.TagString = "100;Input Use: %Control%;Input Use: <u>%ControlText%</u>;NodeCheckComboBox;APIN_US" & _
            "E;0;0;121;1,2,3,4"
        TreeNode48.Text = "Input Use"
        TreeNode49.TagString = "120;Conversion Type: %Control%;Conversion Type: <u>%ControlText%</u>;NodeComboBox" & _
            ";AIN_MODE;0;0;121"
        TreeNode49.Text = "Conversion Type"
        TreeNode50.TagString = "140;Input Min: %Control%;Input Min: <u>%ControlText%</u>;NodeTextBox;AIN_MIN;-1500" & _
            "0;15000;131"
        TreeNode50.Text = "Input Min"
        TreeNode51.TagString = "160;Input Center: %Control%;Input Center: <u>%ControlText%</u>;NodeTextBox;AIN_CEN" & _
            "TER;-15000;15000;131"
        TreeNode51.Text = "Input Center"
        TreeNode52.TagString = "180;Input Max: %Control%;Input Max: <u>%ControlText%</u>;NodeTextBox;AIN_MAX;-1500" & _
            "0;15000;131"
        TreeNode52.Text = "Input Max"
        TreeNode53.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode50, TreeNode51, TreeNode52})
        TreeNode53.TagString = "-1;Range: %Control%;Range;NodeRangeEditor;AIN_RANGE;0;5000;122;0/140,160,180"
        TreeNode53.Text = "Range"
        TreeNode54.TagString = "200;Input Linearity: %Control%;Input Linearity: <u>%ControlText%</u>;NodeComboBox" & _
            ";APIN_LIN;0;0;121"
        TreeNode54.Text = "Input Linearity"
        TreeNode55.TagString = "220;Input Deadband: %Control%;Input Deadband: <u>%ControlText%</u>;NodeTextBox;API" & _
            "N_DBAND;0;50;131"
        TreeNode55.Text = "Input Deadband"
        TreeNode56.TagString = "240;Action on Min: %Control%;Action on Min: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode56.Text = "Action on Min"
        TreeNode57.TagString = "260;Action on Max: %Control%;Action on Max: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode57.Text = "Action on Max"
        TreeNode58.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode48, TreeNode49, TreeNode53, TreeNode54, TreeNode55, TreeNode56, TreeNode57})
        TreeNode58.Text = "AIN1"
        TreeNode59.TagString = "101;Input Use: %Control%;Input Use: <u>%ControlText%</u>;NodeCheckComboBox;APIN_US" & _
            "E;0;0;121;1,2,3,4"
        TreeNode59.Text = "Input Use"
        TreeNode60.TagString = "121;Conversion Type: %Control%;Conversion Type: <u>%ControlText%</u>;NodeComboBox" & _
            ";AIN_MODE;0;0;121"
        TreeNode60.Text = "Conversion Type"
        TreeNode61.TagString = "141;Input Min: %Control%;Input Min: <u>%ControlText%</u>;NodeTextBox;AIN_MIN;-1500" & _
            "0;15000;131"
        TreeNode61.Text = "Input Min"
        TreeNode62.TagString = "161;Input Center: %Control%;Input Center: <u>%ControlText%</u>;NodeTextBox;AIN_CEN" & _
            "TER;-15000;15000;131"
        TreeNode62.Text = "Input Center"
        TreeNode63.TagString = "181;Input Max: %Control%;Input Max: <u>%ControlText%</u>;NodeTextBox;AIN_MAX;-1500" & _
            "0;15000;131"
        TreeNode63.Text = "Input Max"
        TreeNode64.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode61, TreeNode62, TreeNode63})
        TreeNode64.TagString = "-1;Range: %Control%;Range;NodeRangeEditor;AIN_RANGE;0;5000;122;1/141,161,181"
        TreeNode64.Text = "Range"
        TreeNode65.TagString = "201;Input Linearity: %Control%;Input Linearity: <u>%ControlText%</u>;NodeComboBox" & _
            ";APIN_LIN;0;0;121"
        TreeNode65.Text = "Input Linearity"
        TreeNode66.TagString = "221;Input Deadband: %Control%;Input Deadband: <u>%ControlText%</u>;NodeTextBox;API" & _
            "N_DBAND;0;50;131"
        TreeNode66.Text = "Input Deadband"
        TreeNode67.TagString = "241;Action on Min: %Control%;Action on Min: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode67.Text = "Action on Min"
        TreeNode68.TagString = "261;Action on Max: %Control%;Action on Max: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode68.Text = "Action on Max"
        TreeNode69.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode59, TreeNode60, TreeNode64, TreeNode65, TreeNode66, TreeNode67, TreeNode68})
        TreeNode69.Text = "AIN2"
        TreeNode70.TagString = "102;Input Use: %Control%;Input Use: <u>%ControlText%</u>;NodeCheckComboBox;APIN_US" & _
            "E;0;0;121;1,2,3,4"
        TreeNode70.Text = "Input Use"
        TreeNode71.TagString = "122;Conversion Type: %Control%;Conversion Type: <u>%ControlText%</u>;NodeComboBox" & _
            ";AIN_MODE;0;0;121"
        TreeNode71.Text = "Conversion Type"
        TreeNode72.TagString = "142;Input Min: %Control%;Input Min: <u>%ControlText%</u>;NodeTextBox;AIN_MIN;-1500" & _
            "0;15000;131"
        TreeNode72.Text = "Input Min"
        TreeNode73.TagString = "162;Input Center: %Control%;Input Center: <u>%ControlText%</u>;NodeTextBox;AIN_CEN" & _
            "TER;-15000;15000;131"
        TreeNode73.Text = "Input Center"
        TreeNode74.TagString = "182;Input Max: %Control%;Input Max: <u>%ControlText%</u>;NodeTextBox;AIN_MAX;-1500" & _
            "0;15000;131"
        TreeNode74.Text = "Input Max"
        TreeNode75.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode72, TreeNode73, TreeNode74})
        TreeNode75.TagString = "-1;Range: %Control%;Range;NodeRangeEditor;AIN_RANGE;0;5000;122;2/142,162,182"
        TreeNode75.Text = "Range"
        TreeNode76.TagString = "202;Input Linearity: %Control%;Input Linearity: <u>%ControlText%</u>;NodeComboBox" & _
            ";APIN_LIN;0;0;121"
        TreeNode76.Text = "Input Linearity"
        TreeNode77.TagString = "222;Input Deadband: %Control%;Input Deadband: <u>%ControlText%</u>;NodeTextBox;API" & _
            "N_DBAND;0;50;131"
        TreeNode77.Text = "Input Deadband"
        TreeNode78.TagString = "242;Action on Min: %Control%;Action on Min: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode78.Text = "Action on Min"
        TreeNode79.TagString = "262;Action on Max: %Control%;Action on Max: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode79.Text = "Action on Max"
        TreeNode80.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode70, TreeNode71, TreeNode75, TreeNode76, TreeNode77, TreeNode78, TreeNode79})
        TreeNode80.Text = "AIN3"
        TreeNode81.TagString = "103;Input Use: %Control%;Input Use: <u>%ControlText%</u>;NodeCheckComboBox;APIN_US" & _
            "E;0;0;121;1,2,3,4"
        TreeNode81.Text = "Input Use"
        TreeNode82.TagString = "123;Conversion Type: %Control%;Conversion Type: <u>%ControlText%</u>;NodeComboBox" & _
            ";AIN_MODE;0;0;121"
        TreeNode82.Text = "Conversion Type"
        TreeNode83.TagString = "143;Input Min: %Control%;Input Min: <u>%ControlText%</u>;NodeTextBox;AIN_MIN;-1500" & _
            "0;15000;131"
        TreeNode83.Text = "Input Min"
        TreeNode84.TagString = "163;Input Center: %Control%;Input Center: <u>%ControlText%</u>;NodeTextBox;AIN_CEN" & _
            "TER;-15000;15000;131"
        TreeNode84.Text = "Input Center"
        TreeNode85.TagString = "183;Input Max: %Control%;Input Max: <u>%ControlText%</u>;NodeTextBox;AIN_MAX;-1500" & _
            "0;15000;131"
        TreeNode85.Text = "Input Max"
        TreeNode86.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode83, TreeNode84, TreeNode85})
        TreeNode86.TagString = "-1;Range: %Control%;Range;NodeRangeEditor;AIN_RANGE;0;5000;122;3/143,163,183"
        TreeNode86.Text = "Range"
        TreeNode87.TagString = "203;Input Linearity: %Control%;Input Linearity: <u>%ControlText%</u>;NodeComboBox" & _
            ";APIN_LIN;0;0;121"
        TreeNode87.Text = "Input Linearity"
        TreeNode88.TagString = "223;Input Deadband: %Control%;Input Deadband: <u>%ControlText%</u>;NodeTextBox;API" & _
            "N_DBAND;0;50;131"
        TreeNode88.Text = "Input Deadband"
        TreeNode89.TagString = "243;Action on Min: %Control%;Action on Min: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode89.Text = "Action on Min"
        TreeNode90.TagString = "263;Action on Max: %Control%;Action on Max: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode90.Text = "Action on Max"
        TreeNode91.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode81, TreeNode82, TreeNode86, TreeNode87, TreeNode88, TreeNode89, TreeNode90})
        TreeNode91.Text = "AIN4"
        TreeNode92.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode58, TreeNode69, TreeNode80, TreeNode91})
        TreeNode92.Text = "Analog Inputs"
        TreeNode93.TagString = "280;Input Use: %Control%;Input Use: <u>%ControlText%</u>;NodeCheckComboBox;APIN_US" & _
            "E;0;0;121;1,2,3,4"
        TreeNode93.Text = "Input Use"
        TreeNode94.TagString = "290;Capture Type: %Control%;Capture Type: <u>%ControlText%</u>;NodeComboBox;PIN_M" & _
            "ODE;0;0;121"
        TreeNode94.Text = "Capture Type"
        TreeNode95.TagString = "300;Input Min: %Control%;Input Min: <u>%ControlText%</u>;NodeTextBox;PIN_MIN;10;65" & _
            "000;131"
        TreeNode95.Text = "Input Min"
        TreeNode96.TagString = "310;Input Center: %Control%;Input Center: <u>%ControlText%</u>;NodeTextBox;PIN_CEN" & _
            "TER;10;65000;131"
        TreeNode96.Text = "Input Center"
        TreeNode97.TagString = "320;Input Max: %Control%;Input Max: <u>%ControlText%</u>;NodeTextBox;PIN_MAX;10;65" & _
            "000;131"
        TreeNode97.Text = "Input Max"
        TreeNode98.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode95, TreeNode96, TreeNode97})
        TreeNode98.TagString = "-1;Range: %Control%;Range;NodeRangeEditor;PIN_RANGE;0;5000;122;0/300,310,320"
        TreeNode98.Text = "Range"
        TreeNode99.TagString = "330;Input Linearity: %Control%;Input Linearity: <u>%ControlText%</u>;NodeComboBox" & _
            ";APIN_LIN;0;0;121"
        TreeNode99.Text = "Input Linearity"
        TreeNode100.TagString = "340;Input Deadband: %Control%;Input Deadband: <u>%ControlText%</u>;NodeTextBox;API" & _
            "N_DBAND;0;50;131"
        TreeNode100.Text = "Input Deadband"
        TreeNode101.TagString = "350;Action on Min: %Control%;Action on Min: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode101.Text = "Action on Min"
        TreeNode102.TagString = "360;Action on Max: %Control%;Action on Max: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode102.Text = "Action on Max"
        TreeNode103.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode93, TreeNode94, TreeNode98, TreeNode99, TreeNode100, TreeNode101, TreeNode102})
        TreeNode103.Text = "PIN1"
        TreeNode104.TagString = "281;Input Use: %Control%;Input Use: <u>%ControlText%</u>;NodeCheckComboBox;APIN_US" & _
            "E;0;0;121;1,2,3,4"
        TreeNode104.Text = "Input Use"
        TreeNode105.TagString = "291;Capture Type: %Control%;Capture Type: <u>%ControlText%</u>;NodeComboBox;PIN_M" & _
            "ODE;0;0;121"
        TreeNode105.Text = "Capture Type"
        TreeNode106.TagString = "301;Input Min: %Control%;Input Min: <u>%ControlText%</u>;NodeTextBox;PIN_MIN;10;65" & _
            "000;131"
        TreeNode106.Text = "Input Min"
        TreeNode107.TagString = "311;Input Center: %Control%;Input Center: <u>%ControlText%</u>;NodeTextBox;PIN_CEN" & _
            "TER;10;65000;131"
        TreeNode107.Text = "Input Center"
        TreeNode108.TagString = "321;Input Max: %Control%;Input Max: <u>%ControlText%</u>;NodeTextBox;PIN_MAX;10;65" & _
            "000;131"
        TreeNode108.Text = "Input Max"
        TreeNode109.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode106, TreeNode107, TreeNode108})
        TreeNode109.TagString = "-1;Range: %Control%;Range;NodeRangeEditor;PIN_RANGE;0;5000;122;1/301,311,321"
        TreeNode109.Text = "Range"
        TreeNode110.TagString = "331;Input Linearity: %Control%;Input Linearity: <u>%ControlText%</u>;NodeComboBox" & _
            ";APIN_LIN;0;0;121"
        TreeNode110.Text = "Input Linearity"
        TreeNode111.TagString = "341;Input Deadband: %Control%;Input Deadband: <u>%ControlText%</u>;NodeTextBox;API" & _
            "N_DBAND;0;50;131"
        TreeNode111.Text = "Input Deadband"
        TreeNode112.TagString = "351;Action on Min: %Control%;Action on Min: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode112.Text = "Action on Min"
        TreeNode113.TagString = "361;Action on Max: %Control%;Action on Max: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode113.Text = "Action on Max"
        TreeNode114.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode104, TreeNode105, TreeNode109, TreeNode110, TreeNode111, TreeNode112, TreeNode113})
        TreeNode114.Text = "PIN2"
        TreeNode115.TagString = "282;Input Use: %Control%;Input Use: <u>%ControlText%</u>;NodeCheckComboBox;APIN_US" & _
            "E;0;0;121;1,2,3,4"
        TreeNode115.Text = "Input Use"
        TreeNode116.TagString = "292;Capture Type: %Control%;Capture Type: <u>%ControlText%</u>;NodeComboBox;PIN_M" & _
            "ODE;0;0;121"
        TreeNode116.Text = "Capture Type"
        TreeNode117.TagString = "302;Input Min: %Control%;Input Min: <u>%ControlText%</u>;NodeTextBox;PIN_MIN;10;65" & _
            "000;131"
        TreeNode117.Text = "Input Min"
        TreeNode118.TagString = "312;Input Center: %Control%;Input Center: <u>%ControlText%</u>;NodeTextBox;PIN_CEN" & _
            "TER;10;65000;131"
        TreeNode118.Text = "Input Center"
        TreeNode119.TagString = "322;Input Max: %Control%;Input Max: <u>%ControlText%</u>;NodeTextBox;PIN_MAX;10;65" & _
            "000;131"
        TreeNode119.Text = "Input Max"
        TreeNode120.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode117, TreeNode118, TreeNode119})
        TreeNode120.TagString = "-1;Range: %Control%;Range;NodeRangeEditor;PIN_RANGE;0;5000;122;2/302,312,322"
        TreeNode120.Text = "Range"
        TreeNode121.TagString = "332;Input Linearity: %Control%;Input Linearity: <u>%ControlText%</u>;NodeComboBox" & _
            ";APIN_LIN;0;0;121"
        TreeNode121.Text = "Input Linearity"
        TreeNode122.TagString = "342;Input Deadband: %Control%;Input Deadband: <u>%ControlText%</u>;NodeTextBox;API" & _
            "N_DBAND;0;50;131"
        TreeNode122.Text = "Input Deadband"
        TreeNode123.TagString = "352;Action on Min: %Control%;Action on Min: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode123.Text = "Action on Min"
        TreeNode124.TagString = "362;Action on Max: %Control%;Action on Max: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode124.Text = "Action on Max"
        TreeNode125.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode115, TreeNode116, TreeNode120, TreeNode121, TreeNode122, TreeNode123, TreeNode124})
        TreeNode125.Text = "PIN3"
        TreeNode126.TagString = "283;Input Use: %Control%;Input Use: <u>%ControlText%</u>;NodeCheckComboBox;APIN_US" & _
            "E;0;0;121;1,2,3,4"
        TreeNode126.Text = "Input Use"
        TreeNode127.TagString = "293;Capture Type: %Control%;Capture Type: <u>%ControlText%</u>;NodeComboBox;PIN_M" & _
            "ODE;0;0;121"
        TreeNode127.Text = "Capture Type"
        TreeNode128.TagString = "303;Input Min: %Control%;Input Min: <u>%ControlText%</u>;NodeTextBox;PIN_MIN;10;65" & _
            "000;131"
        TreeNode128.Text = "Input Min"
        TreeNode129.TagString = "313;Input Center: %Control%;Input Center: <u>%ControlText%</u>;NodeTextBox;PIN_CEN" & _
            "TER;10;65000;131"
        TreeNode129.Text = "Input Center"
        TreeNode130.TagString = "323;Input Max: %Control%;Input Max: <u>%ControlText%</u>;NodeTextBox;PIN_MAX;10;65" & _
            "000;131"
        TreeNode130.Text = "Input Max"
        TreeNode131.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode128, TreeNode129, TreeNode130})
        TreeNode131.TagString = "-1;Range: %Control%;Range;NodeRangeEditor;PIN_RANGE;0;5000;122;3/303,313,323"
        TreeNode131.Text = "Range"
        TreeNode132.TagString = "333;Input Linearity: %Control%;Input Linearity: <u>%ControlText%</u>;NodeComboBox" & _
            ";APIN_LIN;0;0;121"
        TreeNode132.Text = "Input Linearity"
        TreeNode133.TagString = "343;Input Deadband: %Control%;Input Deadband: <u>%ControlText%</u>;NodeTextBox;API" & _
            "N_DBAND;0;50;131"
        TreeNode133.Text = "Input Deadband"
        TreeNode134.TagString = "353;Action on Min: %Control%;Action on Min: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode134.Text = "Action on Min"
        TreeNode135.TagString = "363;Action on Max: %Control%;Action on Max: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode135.Text = "Action on Max"
        TreeNode136.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode126, TreeNode127, TreeNode131, TreeNode132, TreeNode133, TreeNode134, TreeNode135})
        TreeNode136.Text = "PIN4"
        TreeNode137.TagString = "284;Input Use: %Control%;Input Use: <u>%ControlText%</u>;NodeCheckComboBox;APIN_US" & _
            "E;0;0;121;1,2,3,4"
        TreeNode137.Text = "Input Use"
        TreeNode138.TagString = "294;Capture Type: %Control%;Capture Type: <u>%ControlText%</u>;NodeComboBox;PIN_M" & _
            "ODE;0;0;121"
        TreeNode138.Text = "Capture Type"
        TreeNode139.TagString = "304;Input Min: %Control%;Input Min: <u>%ControlText%</u>;NodeTextBox;PIN_MIN;10;65" & _
            "000;131"
        TreeNode139.Text = "Input Min"
        TreeNode140.TagString = "314;Input Center: %Control%;Input Center: <u>%ControlText%</u>;NodeTextBox;PIN_CEN" & _
            "TER;10;65000;131"
        TreeNode140.Text = "Input Center"
        TreeNode141.TagString = "324;Input Max: %Control%;Input Max: <u>%ControlText%</u>;NodeTextBox;PIN_MAX;10;65" & _
            "000;131"
        TreeNode141.Text = "Input Max"
        TreeNode142.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode139, TreeNode140, TreeNode141})
        TreeNode142.TagString = "-1;Range: %Control%;Range;NodeRangeEditor;PIN_RANGE;0;5000;122;4/304,314,324"
        TreeNode142.Text = "Range"
        TreeNode143.TagString = "334;Input Linearity: %Control%;Input Linearity: <u>%ControlText%</u>;NodeComboBox" & _
            ";APIN_LIN;0;0;121"
        TreeNode143.Text = "Input Linearity"
        TreeNode144.TagString = "344;Input Deadband: %Control%;Input Deadband: <u>%ControlText%</u>;NodeTextBox;API" & _
            "N_DBAND;0;50;131"
        TreeNode144.Text = "Input Deadband"
        TreeNode145.TagString = "354;Action on Min: %Control%;Action on Min: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode145.Text = "Action on Min"
        TreeNode146.TagString = "364;Action on Max: %Control%;Action on Max: <u>%ControlText%</u>;NodeCheckComboBox" & _
            ";DIN_ACTION;0;0;121;1,2,3,4"
        TreeNode146.Text = "Action on Max"
        TreeNode147.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode137, TreeNode138, TreeNode142, TreeNode143, TreeNode144, TreeNode145, TreeNode146})
        TreeNode147.Text = "PIN5"
        TreeNode148.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode103, TreeNode114, TreeNode125, TreeNode136, TreeNode147})
        TreeNode148.Text = "Pulse Inputs"
        Me.treeControlBoard.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode14, TreeNode42, TreeNode47, TreeNode92, TreeNode148})
        ListItemColorStyle2.FillStyle = CType(0, LidorSystems.IntegralUI.Style.FillStyle)
        Me.treeControlBoard.NormalNodeStyle = ListItemColorStyle2
        Me.treeControlBoard.ShowToolTips = True
        Me.treeControlBoard.Size = New System.Drawing.Size(382, 408)
        Me.treeControlBoard.TabIndex = 0
        Me.treeControlBoard.Text = "TreeView1"
        Me.treeControlBoard.WatermarkImage = WatermarkImage1
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.TabConfig)
        Me.tabMain.Controls.Add(Me.tpTrackSensorRun)
        Me.tabMain.Controls.Add(Me.tpFlowSensorRun)
        Me.tabMain.Controls.Add(Me.tpAHRS)
        Me.tabMain.Controls.Add(Me.TabTuning)
        Me.tabMain.Controls.Add(Me.tpSyntax)
        Me.tabMain.ItemSize = New System.Drawing.Size(200, 18)
        Me.tabMain.Location = New System.Drawing.Point(5, 78)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Padding = New System.Drawing.Point(55, 3)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(1011, 678)
        Me.tabMain.TabIndex = 0
        '
        'TabConfig
        '
        Me.TabConfig.Controls.Add(Me.GroupBox8)
        Me.TabConfig.Controls.Add(Me.GroupBox7)
        Me.TabConfig.Controls.Add(Me.GroupBox6)
        Me.TabConfig.Controls.Add(Me.GroupBox5)
        Me.TabConfig.Controls.Add(Me.btnUpdatePowerLogic)
        Me.TabConfig.Controls.Add(Me.btnUpdateControllerLogic)
        Me.TabConfig.Controls.Add(Me.btnAddRemoveLock)
        Me.TabConfig.Controls.Add(Me.treePowerBoard)
        Me.TabConfig.Controls.Add(Me.Label8)
        Me.TabConfig.Controls.Add(Me.chkControllerAutoConfigure)
        Me.TabConfig.Location = New System.Drawing.Point(4, 22)
        Me.TabConfig.Name = "TabConfig"
        Me.TabConfig.Padding = New System.Windows.Forms.Padding(3)
        Me.TabConfig.Size = New System.Drawing.Size(1003, 652)
        Me.TabConfig.TabIndex = 0
        Me.TabConfig.Text = "Setup"
        Me.TabConfig.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.btnUpdateFirmware)
        Me.GroupBox8.Controls.Add(Me.btnUpdateFirmwareUSB)
        Me.GroupBox8.ForeColor = System.Drawing.Color.SteelBlue
        Me.GroupBox8.Location = New System.Drawing.Point(437, 567)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(556, 59)
        Me.GroupBox8.TabIndex = 3
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Frimware"
        '
        'btnUpdateFirmware
        '
        Me.btnUpdateFirmware.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnUpdateFirmware.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnUpdateFirmware.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnUpdateFirmware.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdateFirmware.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUpdateFirmware.Location = New System.Drawing.Point(6, 19)
        Me.btnUpdateFirmware.Name = "btnUpdateFirmware"
        Me.btnUpdateFirmware.Size = New System.Drawing.Size(227, 23)
        Me.btnUpdateFirmware.TabIndex = 0
        Me.btnUpdateFirmware.Text = "Update Sensor Firmware via COM port..."
        Me.btnUpdateFirmware.UseVisualStyleBackColor = True
        '
        'btnUpdateFirmwareUSB
        '
        Me.btnUpdateFirmwareUSB.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnUpdateFirmwareUSB.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnUpdateFirmwareUSB.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnUpdateFirmwareUSB.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdateFirmwareUSB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUpdateFirmwareUSB.Location = New System.Drawing.Point(239, 19)
        Me.btnUpdateFirmwareUSB.Name = "btnUpdateFirmwareUSB"
        Me.btnUpdateFirmwareUSB.Size = New System.Drawing.Size(227, 23)
        Me.btnUpdateFirmwareUSB.TabIndex = 1
        Me.btnUpdateFirmwareUSB.Text = "Update Sensor Firmware via USB..."
        Me.btnUpdateFirmwareUSB.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.picExpandAll1)
        Me.GroupBox7.Controls.Add(Me.picCollapseAll1)
        Me.GroupBox7.Controls.Add(Me.btnCalibrateGyroZero)
        Me.GroupBox7.Controls.Add(Me.treeControlBoard)
        Me.GroupBox7.Controls.Add(Me.btnSaveToController)
        Me.GroupBox7.Controls.Add(Me.btnLoadFromController)
        Me.GroupBox7.Controls.Add(Me.btnLoadFromDisk)
        Me.GroupBox7.Controls.Add(Me.btnSaveToDisk)
        Me.GroupBox7.Controls.Add(Me.btnRestoreFactoryDefaults)
        Me.GroupBox7.Controls.Add(Me.btnCalibrateZero)
        Me.GroupBox7.ForeColor = System.Drawing.Color.SteelBlue
        Me.GroupBox7.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(415, 620)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Configure"
        '
        'picExpandAll1
        '
        Me.picExpandAll1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picExpandAll1.Image = My.Resources.Resources.Plus16
        Me.picExpandAll1.Location = New System.Drawing.Point(360, 17)
        Me.picExpandAll1.Name = "picExpandAll1"
        Me.picExpandAll1.Size = New System.Drawing.Size(16, 16)
        Me.picExpandAll1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picExpandAll1.TabIndex = 28
        Me.picExpandAll1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picExpandAll1, "Expand all nodes")
        '
        'picCollapseAll1
        '
        Me.picCollapseAll1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picCollapseAll1.Image = My.Resources.Resources.Minus16
        Me.picCollapseAll1.Location = New System.Drawing.Point(382, 17)
        Me.picCollapseAll1.Name = "picCollapseAll1"
        Me.picCollapseAll1.Size = New System.Drawing.Size(16, 16)
        Me.picCollapseAll1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picCollapseAll1.TabIndex = 29
        Me.picCollapseAll1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picCollapseAll1, "Collapse all nodes")
        '
        'btnCalibrateGyroZero
        '
        Me.btnCalibrateGyroZero.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCalibrateGyroZero.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnCalibrateGyroZero.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnCalibrateGyroZero.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnCalibrateGyroZero.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalibrateGyroZero.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCalibrateGyroZero.Location = New System.Drawing.Point(237, 534)
        Me.btnCalibrateGyroZero.Name = "btnCalibrateGyroZero"
        Me.btnCalibrateGyroZero.Size = New System.Drawing.Size(148, 33)
        Me.btnCalibrateGyroZero.TabIndex = 6
        Me.btnCalibrateGyroZero.Text = "Calibrate Gyro Zero"
        Me.btnCalibrateGyroZero.UseVisualStyleBackColor = True
        '
        'btnSaveToController
        '
        Me.btnSaveToController.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveToController.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSaveToController.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnSaveToController.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnSaveToController.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveToController.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSaveToController.Location = New System.Drawing.Point(237, 456)
        Me.btnSaveToController.Name = "btnSaveToController"
        Me.btnSaveToController.Size = New System.Drawing.Size(148, 33)
        Me.btnSaveToController.TabIndex = 2
        Me.btnSaveToController.Text = "Save to Sensor"
        Me.btnSaveToController.UseVisualStyleBackColor = True
        '
        'btnLoadFromController
        '
        Me.btnLoadFromController.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLoadFromController.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLoadFromController.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnLoadFromController.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnLoadFromController.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoadFromController.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLoadFromController.Location = New System.Drawing.Point(25, 456)
        Me.btnLoadFromController.Name = "btnLoadFromController"
        Me.btnLoadFromController.Size = New System.Drawing.Size(148, 33)
        Me.btnLoadFromController.TabIndex = 1
        Me.btnLoadFromController.Text = "Load from Sensor"
        Me.btnLoadFromController.UseVisualStyleBackColor = True
        '
        'btnLoadFromDisk
        '
        Me.btnLoadFromDisk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLoadFromDisk.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLoadFromDisk.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnLoadFromDisk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnLoadFromDisk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoadFromDisk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLoadFromDisk.Location = New System.Drawing.Point(25, 495)
        Me.btnLoadFromDisk.Name = "btnLoadFromDisk"
        Me.btnLoadFromDisk.Size = New System.Drawing.Size(148, 33)
        Me.btnLoadFromDisk.TabIndex = 3
        Me.btnLoadFromDisk.Text = "Load Profile from Disk"
        Me.btnLoadFromDisk.UseVisualStyleBackColor = True
        '
        'btnSaveToDisk
        '
        Me.btnSaveToDisk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveToDisk.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSaveToDisk.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnSaveToDisk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnSaveToDisk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaveToDisk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSaveToDisk.Location = New System.Drawing.Point(237, 495)
        Me.btnSaveToDisk.Name = "btnSaveToDisk"
        Me.btnSaveToDisk.Size = New System.Drawing.Size(148, 33)
        Me.btnSaveToDisk.TabIndex = 4
        Me.btnSaveToDisk.Text = "Save Profile to Disk"
        Me.btnSaveToDisk.UseVisualStyleBackColor = True
        '
        'btnRestoreFactoryDefaults
        '
        Me.btnRestoreFactoryDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRestoreFactoryDefaults.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnRestoreFactoryDefaults.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnRestoreFactoryDefaults.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnRestoreFactoryDefaults.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRestoreFactoryDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnRestoreFactoryDefaults.Location = New System.Drawing.Point(133, 573)
        Me.btnRestoreFactoryDefaults.Name = "btnRestoreFactoryDefaults"
        Me.btnRestoreFactoryDefaults.Size = New System.Drawing.Size(148, 33)
        Me.btnRestoreFactoryDefaults.TabIndex = 7
        Me.btnRestoreFactoryDefaults.Text = "Reset Defaults ..."
        Me.btnRestoreFactoryDefaults.UseVisualStyleBackColor = True
        '
        'btnCalibrateZero
        '
        Me.btnCalibrateZero.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCalibrateZero.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnCalibrateZero.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnCalibrateZero.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnCalibrateZero.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCalibrateZero.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCalibrateZero.Location = New System.Drawing.Point(25, 534)
        Me.btnCalibrateZero.Name = "btnCalibrateZero"
        Me.btnCalibrateZero.Size = New System.Drawing.Size(148, 33)
        Me.btnCalibrateZero.TabIndex = 5
        Me.btnCalibrateZero.Text = "Sensor Calibration..."
        Me.btnCalibrateZero.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.StopButton)
        Me.GroupBox6.Controls.Add(Me.TxData1)
        Me.GroupBox6.Controls.Add(Me.SendButton1)
        Me.GroupBox6.Controls.Add(Me.SendButton2)
        Me.GroupBox6.Controls.Add(Me.SendButton3)
        Me.GroupBox6.Controls.Add(Me.SendButton4)
        Me.GroupBox6.Controls.Add(Me.SendButton5)
        Me.GroupBox6.Controls.Add(Me.TxData2)
        Me.GroupBox6.Controls.Add(Me.TxData10)
        Me.GroupBox6.Controls.Add(Me.TxData3)
        Me.GroupBox6.Controls.Add(Me.TxData8)
        Me.GroupBox6.Controls.Add(Me.TxData4)
        Me.GroupBox6.Controls.Add(Me.TxData9)
        Me.GroupBox6.Controls.Add(Me.TxData5)
        Me.GroupBox6.Controls.Add(Me.TxData7)
        Me.GroupBox6.Controls.Add(Me.TxData6)
        Me.GroupBox6.Controls.Add(Me.SendButton10)
        Me.GroupBox6.Controls.Add(Me.SendButton6)
        Me.GroupBox6.Controls.Add(Me.SendButton8)
        Me.GroupBox6.Controls.Add(Me.SendButton7)
        Me.GroupBox6.Controls.Add(Me.SendButton9)
        Me.GroupBox6.ForeColor = System.Drawing.Color.SteelBlue
        Me.GroupBox6.Location = New System.Drawing.Point(437, 373)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(556, 188)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Out Data"
        '
        'StopButton
        '
        Me.StopButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.StopButton.FlatAppearance.CheckedBackColor = System.Drawing.Color.LightSkyBlue
        Me.StopButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.StopButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.StopButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.StopButton.ForeColor = System.Drawing.Color.Black
        Me.StopButton.Location = New System.Drawing.Point(500, 154)
        Me.StopButton.Name = "StopButton"
        Me.StopButton.Size = New System.Drawing.Size(50, 23)
        Me.StopButton.TabIndex = 22
        Me.StopButton.Text = "Stop"
        Me.StopButton.UseVisualStyleBackColor = True
        '
        'TxData1
        '
        Me.TxData1.AcceptsReturn = True
        Me.TxData1.Location = New System.Drawing.Point(6, 19)
        Me.TxData1.Name = "TxData1"
        Me.TxData1.Size = New System.Drawing.Size(203, 20)
        Me.TxData1.TabIndex = 0
        '
        'SendButton1
        '
        Me.SendButton1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.SendButton1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SendButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendButton1.Location = New System.Drawing.Point(215, 19)
        Me.SendButton1.Name = "SendButton1"
        Me.SendButton1.Size = New System.Drawing.Size(50, 21)
        Me.SendButton1.TabIndex = 1
        Me.SendButton1.Text = "Send"
        Me.SendButton1.UseVisualStyleBackColor = True
        '
        'SendButton2
        '
        Me.SendButton2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.SendButton2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SendButton2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendButton2.Location = New System.Drawing.Point(215, 46)
        Me.SendButton2.Name = "SendButton2"
        Me.SendButton2.Size = New System.Drawing.Size(50, 21)
        Me.SendButton2.TabIndex = 3
        Me.SendButton2.Text = "Send"
        Me.SendButton2.UseVisualStyleBackColor = True
        '
        'SendButton3
        '
        Me.SendButton3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.SendButton3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SendButton3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendButton3.Location = New System.Drawing.Point(215, 73)
        Me.SendButton3.Name = "SendButton3"
        Me.SendButton3.Size = New System.Drawing.Size(50, 21)
        Me.SendButton3.TabIndex = 5
        Me.SendButton3.Text = "Send"
        Me.SendButton3.UseVisualStyleBackColor = True
        '
        'SendButton4
        '
        Me.SendButton4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.SendButton4.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton4.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SendButton4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendButton4.Location = New System.Drawing.Point(215, 100)
        Me.SendButton4.Name = "SendButton4"
        Me.SendButton4.Size = New System.Drawing.Size(50, 21)
        Me.SendButton4.TabIndex = 7
        Me.SendButton4.Text = "Send"
        Me.SendButton4.UseVisualStyleBackColor = True
        '
        'SendButton5
        '
        Me.SendButton5.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.SendButton5.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton5.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SendButton5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendButton5.Location = New System.Drawing.Point(215, 127)
        Me.SendButton5.Name = "SendButton5"
        Me.SendButton5.Size = New System.Drawing.Size(50, 21)
        Me.SendButton5.TabIndex = 9
        Me.SendButton5.Text = "Send"
        Me.SendButton5.UseVisualStyleBackColor = True
        '
        'TxData2
        '
        Me.TxData2.AcceptsReturn = True
        Me.TxData2.Location = New System.Drawing.Point(6, 46)
        Me.TxData2.Name = "TxData2"
        Me.TxData2.Size = New System.Drawing.Size(203, 20)
        Me.TxData2.TabIndex = 2
        '
        'TxData10
        '
        Me.TxData10.AcceptsReturn = True
        Me.TxData10.Location = New System.Drawing.Point(291, 127)
        Me.TxData10.Name = "TxData10"
        Me.TxData10.Size = New System.Drawing.Size(203, 20)
        Me.TxData10.TabIndex = 18
        '
        'TxData3
        '
        Me.TxData3.AcceptsReturn = True
        Me.TxData3.Location = New System.Drawing.Point(6, 73)
        Me.TxData3.Name = "TxData3"
        Me.TxData3.Size = New System.Drawing.Size(203, 20)
        Me.TxData3.TabIndex = 4
        '
        'TxData8
        '
        Me.TxData8.AcceptsReturn = True
        Me.TxData8.Location = New System.Drawing.Point(291, 73)
        Me.TxData8.Name = "TxData8"
        Me.TxData8.Size = New System.Drawing.Size(203, 20)
        Me.TxData8.TabIndex = 14
        '
        'TxData4
        '
        Me.TxData4.AcceptsReturn = True
        Me.TxData4.Location = New System.Drawing.Point(6, 100)
        Me.TxData4.Name = "TxData4"
        Me.TxData4.Size = New System.Drawing.Size(203, 20)
        Me.TxData4.TabIndex = 6
        '
        'TxData9
        '
        Me.TxData9.AcceptsReturn = True
        Me.TxData9.Location = New System.Drawing.Point(291, 100)
        Me.TxData9.Name = "TxData9"
        Me.TxData9.Size = New System.Drawing.Size(203, 20)
        Me.TxData9.TabIndex = 16
        '
        'TxData5
        '
        Me.TxData5.AcceptsReturn = True
        Me.TxData5.Location = New System.Drawing.Point(6, 127)
        Me.TxData5.Name = "TxData5"
        Me.TxData5.Size = New System.Drawing.Size(203, 20)
        Me.TxData5.TabIndex = 8
        '
        'TxData7
        '
        Me.TxData7.AcceptsReturn = True
        Me.TxData7.Location = New System.Drawing.Point(291, 46)
        Me.TxData7.Name = "TxData7"
        Me.TxData7.Size = New System.Drawing.Size(203, 20)
        Me.TxData7.TabIndex = 12
        '
        'TxData6
        '
        Me.TxData6.AcceptsReturn = True
        Me.TxData6.Location = New System.Drawing.Point(291, 19)
        Me.TxData6.Name = "TxData6"
        Me.TxData6.Size = New System.Drawing.Size(203, 20)
        Me.TxData6.TabIndex = 10
        '
        'SendButton10
        '
        Me.SendButton10.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.SendButton10.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton10.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SendButton10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendButton10.Location = New System.Drawing.Point(500, 127)
        Me.SendButton10.Name = "SendButton10"
        Me.SendButton10.Size = New System.Drawing.Size(50, 21)
        Me.SendButton10.TabIndex = 19
        Me.SendButton10.Text = "Send"
        Me.SendButton10.UseVisualStyleBackColor = True
        '
        'SendButton6
        '
        Me.SendButton6.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.SendButton6.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton6.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SendButton6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendButton6.Location = New System.Drawing.Point(500, 19)
        Me.SendButton6.Name = "SendButton6"
        Me.SendButton6.Size = New System.Drawing.Size(50, 21)
        Me.SendButton6.TabIndex = 11
        Me.SendButton6.Text = "Send"
        Me.SendButton6.UseVisualStyleBackColor = True
        '
        'SendButton8
        '
        Me.SendButton8.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.SendButton8.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton8.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SendButton8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendButton8.Location = New System.Drawing.Point(500, 73)
        Me.SendButton8.Name = "SendButton8"
        Me.SendButton8.Size = New System.Drawing.Size(50, 21)
        Me.SendButton8.TabIndex = 15
        Me.SendButton8.Text = "Send"
        Me.SendButton8.UseVisualStyleBackColor = True
        '
        'SendButton7
        '
        Me.SendButton7.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.SendButton7.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton7.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SendButton7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendButton7.Location = New System.Drawing.Point(500, 46)
        Me.SendButton7.Name = "SendButton7"
        Me.SendButton7.Size = New System.Drawing.Size(50, 21)
        Me.SendButton7.TabIndex = 13
        Me.SendButton7.Text = "Send"
        Me.SendButton7.UseVisualStyleBackColor = True
        '
        'SendButton9
        '
        Me.SendButton9.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.SendButton9.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton9.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.SendButton9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SendButton9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SendButton9.Location = New System.Drawing.Point(500, 100)
        Me.SendButton9.Name = "SendButton9"
        Me.SendButton9.Size = New System.Drawing.Size(50, 21)
        Me.SendButton9.TabIndex = 17
        Me.SendButton9.Text = "Send"
        Me.SendButton9.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.LogViewer1)
        Me.GroupBox5.ForeColor = System.Drawing.Color.SteelBlue
        Me.GroupBox5.Location = New System.Drawing.Point(437, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(556, 360)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Controller Log"
        '
        'LogViewer1
        '
        Me.LogViewer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LogViewer1.BackColor = System.Drawing.SystemColors.Window
        Me.LogViewer1.ForeColor = System.Drawing.Color.Black
        Me.LogViewer1.Location = New System.Drawing.Point(8, 20)
        Me.LogViewer1.Name = "LogViewer1"
        Me.LogViewer1.Size = New System.Drawing.Size(540, 334)
        Me.LogViewer1.TabIndex = 0
        '
        'btnUpdatePowerLogic
        '
        Me.btnUpdatePowerLogic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdatePowerLogic.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnUpdatePowerLogic.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnUpdatePowerLogic.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnUpdatePowerLogic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdatePowerLogic.Location = New System.Drawing.Point(491, 607)
        Me.btnUpdatePowerLogic.Name = "btnUpdatePowerLogic"
        Me.btnUpdatePowerLogic.Size = New System.Drawing.Size(166, 23)
        Me.btnUpdatePowerLogic.TabIndex = 61
        Me.btnUpdatePowerLogic.Text = "Update Power Unit Logic..."
        Me.btnUpdatePowerLogic.UseVisualStyleBackColor = True
        Me.btnUpdatePowerLogic.Visible = False
        '
        'btnUpdateControllerLogic
        '
        Me.btnUpdateControllerLogic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateControllerLogic.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnUpdateControllerLogic.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnUpdateControllerLogic.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnUpdateControllerLogic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdateControllerLogic.Location = New System.Drawing.Point(319, 607)
        Me.btnUpdateControllerLogic.Name = "btnUpdateControllerLogic"
        Me.btnUpdateControllerLogic.Size = New System.Drawing.Size(166, 23)
        Me.btnUpdateControllerLogic.TabIndex = 60
        Me.btnUpdateControllerLogic.Text = "Update Control Unit Logic..."
        Me.btnUpdateControllerLogic.UseVisualStyleBackColor = True
        Me.btnUpdateControllerLogic.Visible = False
        '
        'btnAddRemoveLock
        '
        Me.btnAddRemoveLock.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddRemoveLock.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnAddRemoveLock.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnAddRemoveLock.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnAddRemoveLock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddRemoveLock.Location = New System.Drawing.Point(165, 607)
        Me.btnAddRemoveLock.Name = "btnAddRemoveLock"
        Me.btnAddRemoveLock.Size = New System.Drawing.Size(148, 23)
        Me.btnAddRemoveLock.TabIndex = 8
        Me.btnAddRemoveLock.Text = "Add / Remove Lock"
        Me.btnAddRemoveLock.UseVisualStyleBackColor = True
        Me.btnAddRemoveLock.Visible = False
        '
        'treePowerBoard
        '
        Me.treePowerBoard.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.treePowerBoard.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.treePowerBoard.ContentPanel.Location = New System.Drawing.Point(3, 3)
        Me.treePowerBoard.ContentPanel.Name = ""
        Me.treePowerBoard.ContentPanel.Size = New System.Drawing.Size(167, 55)
        Me.treePowerBoard.ContentPanel.TabIndex = 3
        Me.treePowerBoard.ContentPanel.TabStop = False
        Me.treePowerBoard.Cursor = System.Windows.Forms.Cursors.Default
        ListItemColorStyle3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.treePowerBoard.HoverNodeStyle = ListItemColorStyle3
        Me.treePowerBoard.ItemHighlightType = CType(2, LidorSystems.IntegralUI.Lists.ListItemHighlightType)
        Me.treePowerBoard.Location = New System.Drawing.Point(189, 6)
        Me.treePowerBoard.Name = "treePowerBoard"
        TreeNode149.TagString = "0;PWM Frequency(Hz): %Control%;PWM Frequency(Hz): <u>%ControlText%</u>;NodeTextB" & _
            "ox;NoLookup;10;300;131"
        TreeNode149.Text = "PWM Frequency (Hz):"
        TreeNode150.TagString = "70;Max Volt: %Control%;Max Volt: <u>%ControlText%</u>;NodeTextBox;NoLookup;20;100;" & _
            "131"
        TreeNode150.Text = "Max Volt:"
        TreeNode151.TagString = "2;Sensitivity: %Control%;Sensitivity: <u>%ControlText%</u>;NodeComboBox;PWB_SCSEN" & _
            "SITIVITY;0;0;121"
        TreeNode151.Text = "Sensitivity:"
        TreeNode152.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode151})
        TreeNode152.Text = "Short Circuit Protection"
        TreeNode153.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode149, TreeNode150, TreeNode152})
        TreeNode153.Text = "General"
        TreeNode154.TagString = "10;Amps Limit(A): %Control%;Amps Limit(A): <u>%ControlText%</u>;NodeTextBox;NoLooku" & _
            "p;10;400;131"
        TreeNode154.Text = "Amps Limit:"
        TreeNode155.TagString = "20;Max Volt Out(%V): %Control%;Max Volt Out(%V): <u>%ControlText%</u>;NodeTextBox" & _
            ";NoLookup;10;100;131"
        TreeNode155.Text = "Max Volt Out(%V)"
        TreeNode156.TagString = "30;Operating Mode: %Control%;Operating Mode: <u>%ControlText%</u>;NodeComboBox;OP" & _
            "ERATING_MODE;0;0;121"
        TreeNode156.Text = "Operating Mode:"
        TreeNode157.TagString = "40;Acceleration Mode: %Control%;Acceleration Mode: <u>%ControlText%</u>;NodeCombo" & _
            "Box;MOT_ACCELRATION_MODE;0;0;121"
        TreeNode157.Text = "Acceleration Mode:"
        TreeNode158.TagString = "50;Acceleration: %Control%;Acceleration: <u>%ControlText%</u>;NodeTextBox;NoLooku" & _
            "p;0;5000;131"
        TreeNode158.Text = "Acceleration:"
        TreeNode159.TagString = "60;Decceleration: %Control%;Decceleration: <u>%ControlText%</u>;NodeTextBox;NoLoo" & _
            "kup;0;5000;131"
        TreeNode159.Text = "Decceleration:"
        TreeNode160.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode157, TreeNode158, TreeNode159})
        TreeNode160.Text = "Acceleration"
        TreeNode161.TagString = "80;PID Mode: %Control%;PID Mode: <u>%ControlText%</u>;NodeComboBox;PID_MODE;0;0;1" & _
            "21"
        TreeNode161.Text = "PID Mode:"
        TreeNode162.TagString = "90;Proportional Gain: %Control%;Proportional Gain: <u>%ControlText%</u>;NodeTextB" & _
            "ox;NoLookup;0;1000;131"
        TreeNode162.Text = "Proportional Gain:"
        TreeNode163.TagString = "100;Integral Gain: %Control%;Integral Gain: <u>%ControlText%</u>;NodeTextBox;NoLoo" & _
            "kup;0;1000;131"
        TreeNode163.Text = "Integral Gain:"
        TreeNode164.TagString = "110;Differential Gain: %Control%;Differential Gain: <u>%ControlText%</u>;NodeTextB" & _
            "ox;NoLookup;0;1000;131"
        TreeNode164.Text = "Differential Gain:"
        TreeNode165.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode161, TreeNode162, TreeNode163, TreeNode164})
        TreeNode165.Text = "Closed Loop Parameters"
        TreeNode166.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode154, TreeNode155, TreeNode156, TreeNode160, TreeNode165})
        TreeNode166.Selected = True
        TreeNode166.Text = "Motor Output"
        TreeNode167.TagString = "120;Safety Current: %Control%;Safety Current: <u>%ControlText%</u>;NodeTextBox;No" & _
            "Lookup;1;10;131"
        TreeNode167.Text = "Safety Current:"
        TreeNode168.TagString = "121;At 0% Output: %Control%;At 0% Output: <u>%ControlText%</u>;NodeTextBox;NoLook" & _
            "up;0;100;131"
        TreeNode168.Text = "At 0% Output:"
        TreeNode169.TagString = "122;At 25% Output: %Control%;At 25% Output: <u>%ControlText%</u>;NodeTextBox;NoLoo" & _
            "kup;0;100;131"
        TreeNode169.Text = "At 25% Output:"
        TreeNode170.TagString = "123;At 50% Output: %Control%;At 50% Output: <u>%ControlText%</u>;NodeTextBox;NoLoo" & _
            "kup;0;100;131"
        TreeNode170.Text = "At 50% Output:"
        TreeNode171.TagString = "124;At 75% Output: %Control%;At 75% Output: <u>%ControlText%</u>;NodeTextBox;NoLoo" & _
            "kup;0;100;131"
        TreeNode171.Text = "At 75% Output:"
        TreeNode172.TagString = "125;At 100% Output: %Control%;At 100% Output: <u>%ControlText%</u>;NodeTextBox;NoL" & _
            "ookup;0;100;131"
        TreeNode172.Text = "At 100% Output:"
        TreeNode173.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode168, TreeNode169, TreeNode170, TreeNode171, TreeNode172})
        TreeNode173.Text = "Current Curve"
        TreeNode174.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode167, TreeNode173})
        TreeNode174.Text = "Separate Excitation"
        Me.treePowerBoard.Nodes.AddRange(New LidorSystems.IntegralUI.Lists.TreeNode() {TreeNode153, TreeNode166, TreeNode174})
        Me.treePowerBoard.ShowToolTips = True
        Me.treePowerBoard.Size = New System.Drawing.Size(173, 61)
        Me.treePowerBoard.TabIndex = 3
        Me.treePowerBoard.Text = "TreeView1"
        Me.treePowerBoard.Visible = False
        Me.treePowerBoard.WatermarkImage = WatermarkImage2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(113, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Power Output"
        Me.Label8.Visible = False
        '
        'chkControllerAutoConfigure
        '
        Me.chkControllerAutoConfigure.AutoSize = True
        Me.chkControllerAutoConfigure.Location = New System.Drawing.Point(41, 585)
        Me.chkControllerAutoConfigure.Name = "chkControllerAutoConfigure"
        Me.chkControllerAutoConfigure.Size = New System.Drawing.Size(190, 17)
        Me.chkControllerAutoConfigure.TabIndex = 26
        Me.chkControllerAutoConfigure.Text = "Auto Load Configuration in Sensor"
        Me.chkControllerAutoConfigure.UseVisualStyleBackColor = True
        Me.chkControllerAutoConfigure.Visible = False
        '
        'tpTrackSensorRun
        '
        Me.tpTrackSensorRun.Controls.Add(Me.ctrlTrackSensorRun)
        Me.tpTrackSensorRun.Location = New System.Drawing.Point(4, 22)
        Me.tpTrackSensorRun.Name = "tpTrackSensorRun"
        Me.tpTrackSensorRun.Size = New System.Drawing.Size(1003, 652)
        Me.tpTrackSensorRun.TabIndex = 2
        Me.tpTrackSensorRun.Text = "[Track Run]"
        Me.tpTrackSensorRun.UseVisualStyleBackColor = True
        '
        'ctrlTrackSensorRun
        '
        Me.ctrlTrackSensorRun.BackColor = System.Drawing.Color.White
        Me.ctrlTrackSensorRun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctrlTrackSensorRun.Location = New System.Drawing.Point(0, 0)
        Me.ctrlTrackSensorRun.Name = "ctrlTrackSensorRun"
        Me.ctrlTrackSensorRun.Size = New System.Drawing.Size(1003, 652)
        Me.ctrlTrackSensorRun.TabIndex = 0
        '
        'tpFlowSensorRun
        '
        Me.tpFlowSensorRun.Controls.Add(Me.ctrlFlowSensorRun)
        Me.tpFlowSensorRun.Location = New System.Drawing.Point(4, 22)
        Me.tpFlowSensorRun.Name = "tpFlowSensorRun"
        Me.tpFlowSensorRun.Size = New System.Drawing.Size(1003, 652)
        Me.tpFlowSensorRun.TabIndex = 5
        Me.tpFlowSensorRun.Text = "[Flow Run]"
        Me.tpFlowSensorRun.UseVisualStyleBackColor = True
        '
        'ctrlFlowSensorRun
        '
        Me.ctrlFlowSensorRun.BackColor = System.Drawing.Color.White
        Me.ctrlFlowSensorRun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctrlFlowSensorRun.Location = New System.Drawing.Point(0, 0)
        Me.ctrlFlowSensorRun.Name = "ctrlFlowSensorRun"
        Me.ctrlFlowSensorRun.Size = New System.Drawing.Size(1003, 652)
        Me.ctrlFlowSensorRun.TabIndex = 0
        '
        'TabTuning
        '
        Me.TabTuning.Location = New System.Drawing.Point(4, 22)
        Me.TabTuning.Name = "TabTuning"
        Me.TabTuning.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTuning.Size = New System.Drawing.Size(1003, 652)
        Me.TabTuning.TabIndex = 1
        Me.TabTuning.Text = "Tuning"
        Me.TabTuning.UseVisualStyleBackColor = True
        '
        'tpSyntax
        '
        Me.tpSyntax.BackColor = System.Drawing.Color.White
        Me.tpSyntax.Controls.Add(Me.syntaxEditor)
        Me.tpSyntax.Location = New System.Drawing.Point(4, 22)
        Me.tpSyntax.Name = "tpSyntax"
        Me.tpSyntax.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSyntax.Size = New System.Drawing.Size(1003, 652)
        Me.tpSyntax.TabIndex = 4
        Me.tpSyntax.Text = "Scripting"
        '
        'syntaxEditor
        '
        Me.syntaxEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.syntaxEditor.HideInspectButton = True
        Me.syntaxEditor.HideSimulateButton = True
        Me.syntaxEditor.HideToDeviceButton = True
        Me.syntaxEditor.HideToRemoteButton = True
        Me.syntaxEditor.IsInspectingVariables = False
        Me.syntaxEditor.Location = New System.Drawing.Point(3, 3)
        Me.syntaxEditor.Name = "syntaxEditor"
        Me.syntaxEditor.Size = New System.Drawing.Size(997, 646)
        Me.syntaxEditor.TabIndex = 0
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(871, 79)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(54, 20)
        Me.TextBox7.TabIndex = 12
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(811, 79)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(54, 20)
        Me.TextBox6.TabIndex = 13
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(751, 79)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(54, 20)
        Me.TextBox5.TabIndex = 14
        '
        'ComboBox8
        '
        Me.ComboBox8.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox8.Location = New System.Drawing.Point(636, 267)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox8.TabIndex = 9
        Me.ComboBox8.Text = "Off"
        '
        'ComboBox7
        '
        Me.ComboBox7.ForeColor = System.Drawing.Color.SpringGreen
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox7.Location = New System.Drawing.Point(636, 240)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox7.TabIndex = 10
        Me.ComboBox7.Text = "Off"
        '
        'ComboBox6
        '
        Me.ComboBox6.ForeColor = System.Drawing.Color.OliveDrab
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox6.Location = New System.Drawing.Point(636, 213)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox6.TabIndex = 11
        Me.ComboBox6.Text = "Off"
        '
        'ComboBox5
        '
        Me.ComboBox5.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox5.Location = New System.Drawing.Point(636, 186)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox5.TabIndex = 5
        Me.ComboBox5.Text = "Off"
        '
        'ComboBox4
        '
        Me.ComboBox4.ForeColor = System.Drawing.Color.DarkOrange
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox4.Location = New System.Drawing.Point(636, 159)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox4.TabIndex = 4
        Me.ComboBox4.Text = "Off"
        '
        'ComboBox3
        '
        Me.ComboBox3.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox3.Location = New System.Drawing.Point(636, 132)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox3.TabIndex = 6
        Me.ComboBox3.Text = "Off"
        '
        'ComboBox2
        '
        Me.ComboBox2.ForeColor = System.Drawing.Color.Salmon
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox2.Location = New System.Drawing.Point(636, 105)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox2.TabIndex = 8
        Me.ComboBox2.Text = "Off"
        '
        'ComboBox1
        '
        Me.ComboBox1.ForeColor = System.Drawing.Color.Red
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox1.Location = New System.Drawing.Point(636, 78)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox1.TabIndex = 7
        Me.ComboBox1.Text = "Off"
        '
        'TrackBar5
        '
        Me.TrackBar5.Location = New System.Drawing.Point(37, 35)
        Me.TrackBar5.Name = "TrackBar5"
        Me.TrackBar5.Size = New System.Drawing.Size(563, 45)
        Me.TrackBar5.TabIndex = 6
        Me.TrackBar5.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'TrackBar4
        '
        Me.TrackBar4.Location = New System.Drawing.Point(37, 70)
        Me.TrackBar4.Name = "TrackBar4"
        Me.TrackBar4.Size = New System.Drawing.Size(563, 45)
        Me.TrackBar4.TabIndex = 6
        '
        'RadioButton37
        '
        Me.RadioButton37.AutoSize = True
        Me.RadioButton37.Location = New System.Drawing.Point(275, 16)
        Me.RadioButton37.Name = "RadioButton37"
        Me.RadioButton37.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton37.TabIndex = 4
        Me.RadioButton37.TabStop = True
        Me.RadioButton37.Text = "1"
        Me.RadioButton37.UseVisualStyleBackColor = True
        '
        'RadioButton38
        '
        Me.RadioButton38.AutoSize = True
        Me.RadioButton38.Location = New System.Drawing.Point(238, 16)
        Me.RadioButton38.Name = "RadioButton38"
        Me.RadioButton38.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton38.TabIndex = 4
        Me.RadioButton38.TabStop = True
        Me.RadioButton38.Text = "1"
        Me.RadioButton38.UseVisualStyleBackColor = True
        '
        'RadioButton39
        '
        Me.RadioButton39.AutoSize = True
        Me.RadioButton39.Location = New System.Drawing.Point(201, 16)
        Me.RadioButton39.Name = "RadioButton39"
        Me.RadioButton39.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton39.TabIndex = 4
        Me.RadioButton39.TabStop = True
        Me.RadioButton39.Text = "1"
        Me.RadioButton39.UseVisualStyleBackColor = True
        '
        'RadioButton40
        '
        Me.RadioButton40.AutoSize = True
        Me.RadioButton40.Location = New System.Drawing.Point(164, 16)
        Me.RadioButton40.Name = "RadioButton40"
        Me.RadioButton40.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton40.TabIndex = 4
        Me.RadioButton40.TabStop = True
        Me.RadioButton40.Text = "1"
        Me.RadioButton40.UseVisualStyleBackColor = True
        '
        'RadioButton41
        '
        Me.RadioButton41.AutoSize = True
        Me.RadioButton41.Location = New System.Drawing.Point(127, 16)
        Me.RadioButton41.Name = "RadioButton41"
        Me.RadioButton41.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton41.TabIndex = 4
        Me.RadioButton41.TabStop = True
        Me.RadioButton41.Text = "1"
        Me.RadioButton41.UseVisualStyleBackColor = True
        '
        'RadioButton42
        '
        Me.RadioButton42.AutoSize = True
        Me.RadioButton42.Location = New System.Drawing.Point(90, 16)
        Me.RadioButton42.Name = "RadioButton42"
        Me.RadioButton42.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton42.TabIndex = 4
        Me.RadioButton42.TabStop = True
        Me.RadioButton42.Text = "1"
        Me.RadioButton42.UseVisualStyleBackColor = True
        '
        'RadioButton43
        '
        Me.RadioButton43.AutoSize = True
        Me.RadioButton43.Location = New System.Drawing.Point(53, 16)
        Me.RadioButton43.Name = "RadioButton43"
        Me.RadioButton43.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton43.TabIndex = 4
        Me.RadioButton43.TabStop = True
        Me.RadioButton43.Text = "1"
        Me.RadioButton43.UseVisualStyleBackColor = True
        '
        'RadioButton44
        '
        Me.RadioButton44.AutoSize = True
        Me.RadioButton44.Location = New System.Drawing.Point(16, 16)
        Me.RadioButton44.Name = "RadioButton44"
        Me.RadioButton44.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton44.TabIndex = 4
        Me.RadioButton44.TabStop = True
        Me.RadioButton44.Text = "1"
        Me.RadioButton44.UseVisualStyleBackColor = True
        '
        'RadioButton22
        '
        Me.RadioButton22.AutoSize = True
        Me.RadioButton22.Location = New System.Drawing.Point(777, 16)
        Me.RadioButton22.Name = "RadioButton22"
        Me.RadioButton22.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton22.TabIndex = 4
        Me.RadioButton22.TabStop = True
        Me.RadioButton22.Text = "1"
        Me.RadioButton22.UseVisualStyleBackColor = True
        '
        'RadioButton21
        '
        Me.RadioButton21.AutoSize = True
        Me.RadioButton21.Location = New System.Drawing.Point(740, 16)
        Me.RadioButton21.Name = "RadioButton21"
        Me.RadioButton21.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton21.TabIndex = 4
        Me.RadioButton21.TabStop = True
        Me.RadioButton21.Text = "1"
        Me.RadioButton21.UseVisualStyleBackColor = True
        '
        'RadioButton20
        '
        Me.RadioButton20.AutoSize = True
        Me.RadioButton20.Location = New System.Drawing.Point(710, 16)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton20.TabIndex = 4
        Me.RadioButton20.TabStop = True
        Me.RadioButton20.Text = "1"
        Me.RadioButton20.UseVisualStyleBackColor = True
        '
        'RadioButton19
        '
        Me.RadioButton19.AutoSize = True
        Me.RadioButton19.Location = New System.Drawing.Point(673, 16)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton19.TabIndex = 4
        Me.RadioButton19.TabStop = True
        Me.RadioButton19.Text = "1"
        Me.RadioButton19.UseVisualStyleBackColor = True
        '
        'RadioButton18
        '
        Me.RadioButton18.AutoSize = True
        Me.RadioButton18.Location = New System.Drawing.Point(645, 16)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton18.TabIndex = 4
        Me.RadioButton18.TabStop = True
        Me.RadioButton18.Text = "1"
        Me.RadioButton18.UseVisualStyleBackColor = True
        '
        'RadioButton17
        '
        Me.RadioButton17.AutoSize = True
        Me.RadioButton17.Location = New System.Drawing.Point(608, 16)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton17.TabIndex = 4
        Me.RadioButton17.TabStop = True
        Me.RadioButton17.Text = "1"
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'RadioButton16
        '
        Me.RadioButton16.AutoSize = True
        Me.RadioButton16.Location = New System.Drawing.Point(571, 16)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton16.TabIndex = 4
        Me.RadioButton16.TabStop = True
        Me.RadioButton16.Text = "1"
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'RadioButton15
        '
        Me.RadioButton15.AutoSize = True
        Me.RadioButton15.Location = New System.Drawing.Point(534, 16)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton15.TabIndex = 4
        Me.RadioButton15.TabStop = True
        Me.RadioButton15.Text = "1"
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton14
        '
        Me.RadioButton14.AutoSize = True
        Me.RadioButton14.Location = New System.Drawing.Point(497, 16)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton14.TabIndex = 4
        Me.RadioButton14.TabStop = True
        Me.RadioButton14.Text = "1"
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'RadioButton13
        '
        Me.RadioButton13.AutoSize = True
        Me.RadioButton13.Location = New System.Drawing.Point(460, 16)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton13.TabIndex = 4
        Me.RadioButton13.TabStop = True
        Me.RadioButton13.Text = "1"
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Location = New System.Drawing.Point(423, 16)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton12.TabIndex = 4
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.Text = "1"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Location = New System.Drawing.Point(386, 16)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton11.TabIndex = 4
        Me.RadioButton11.TabStop = True
        Me.RadioButton11.Text = "1"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(349, 16)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton10.TabIndex = 4
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.Text = "1"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(312, 16)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton9.TabIndex = 4
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Text = "1"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(275, 16)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton8.TabIndex = 4
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Text = "1"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(238, 16)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton7.TabIndex = 4
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "1"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(201, 16)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton6.TabIndex = 4
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "1"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(164, 16)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "1"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(127, 16)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton4.TabIndex = 4
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "1"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(90, 16)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton3.TabIndex = 4
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "1"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(53, 16)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton2.TabIndex = 4
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "1"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(16, 16)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton1.TabIndex = 4
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "1"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton28
        '
        Me.RadioButton28.AutoSize = True
        Me.RadioButton28.Location = New System.Drawing.Point(160, 16)
        Me.RadioButton28.Name = "RadioButton28"
        Me.RadioButton28.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton28.TabIndex = 4
        Me.RadioButton28.TabStop = True
        Me.RadioButton28.Text = "Out 2"
        Me.RadioButton28.UseVisualStyleBackColor = True
        '
        'RadioButton29
        '
        Me.RadioButton29.AutoSize = True
        Me.RadioButton29.Location = New System.Drawing.Point(88, 16)
        Me.RadioButton29.Name = "RadioButton29"
        Me.RadioButton29.Size = New System.Drawing.Size(51, 17)
        Me.RadioButton29.TabIndex = 4
        Me.RadioButton29.TabStop = True
        Me.RadioButton29.Text = "Out 1"
        Me.RadioButton29.UseVisualStyleBackColor = True
        '
        'RadioButton30
        '
        Me.RadioButton30.AutoSize = True
        Me.RadioButton30.Location = New System.Drawing.Point(416, 21)
        Me.RadioButton30.Name = "RadioButton30"
        Me.RadioButton30.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton30.TabIndex = 4
        Me.RadioButton30.TabStop = True
        Me.RadioButton30.Text = "9"
        Me.RadioButton30.UseVisualStyleBackColor = True
        '
        'RadioButton31
        '
        Me.RadioButton31.AutoSize = True
        Me.RadioButton31.Location = New System.Drawing.Point(366, 21)
        Me.RadioButton31.Name = "RadioButton31"
        Me.RadioButton31.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton31.TabIndex = 4
        Me.RadioButton31.TabStop = True
        Me.RadioButton31.Text = "8"
        Me.RadioButton31.UseVisualStyleBackColor = True
        '
        'RadioButton32
        '
        Me.RadioButton32.AutoSize = True
        Me.RadioButton32.Location = New System.Drawing.Point(316, 21)
        Me.RadioButton32.Name = "RadioButton32"
        Me.RadioButton32.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton32.TabIndex = 4
        Me.RadioButton32.TabStop = True
        Me.RadioButton32.Text = "7"
        Me.RadioButton32.UseVisualStyleBackColor = True
        '
        'RadioButton33
        '
        Me.RadioButton33.AutoSize = True
        Me.RadioButton33.Location = New System.Drawing.Point(266, 21)
        Me.RadioButton33.Name = "RadioButton33"
        Me.RadioButton33.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton33.TabIndex = 4
        Me.RadioButton33.TabStop = True
        Me.RadioButton33.Text = "6"
        Me.RadioButton33.UseVisualStyleBackColor = True
        '
        'RadioButton48
        '
        Me.RadioButton48.AutoSize = True
        Me.RadioButton48.Location = New System.Drawing.Point(216, 21)
        Me.RadioButton48.Name = "RadioButton48"
        Me.RadioButton48.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton48.TabIndex = 4
        Me.RadioButton48.TabStop = True
        Me.RadioButton48.Text = "5"
        Me.RadioButton48.UseVisualStyleBackColor = True
        '
        'RadioButton49
        '
        Me.RadioButton49.AutoSize = True
        Me.RadioButton49.Location = New System.Drawing.Point(166, 21)
        Me.RadioButton49.Name = "RadioButton49"
        Me.RadioButton49.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton49.TabIndex = 4
        Me.RadioButton49.TabStop = True
        Me.RadioButton49.Text = "4"
        Me.RadioButton49.UseVisualStyleBackColor = True
        '
        'RadioButton50
        '
        Me.RadioButton50.AutoSize = True
        Me.RadioButton50.Location = New System.Drawing.Point(116, 21)
        Me.RadioButton50.Name = "RadioButton50"
        Me.RadioButton50.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton50.TabIndex = 4
        Me.RadioButton50.TabStop = True
        Me.RadioButton50.Text = "3"
        Me.RadioButton50.UseVisualStyleBackColor = True
        '
        'RadioButton51
        '
        Me.RadioButton51.AutoSize = True
        Me.RadioButton51.Location = New System.Drawing.Point(66, 21)
        Me.RadioButton51.Name = "RadioButton51"
        Me.RadioButton51.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton51.TabIndex = 4
        Me.RadioButton51.TabStop = True
        Me.RadioButton51.Text = "2"
        Me.RadioButton51.UseVisualStyleBackColor = True
        '
        'RadioButton52
        '
        Me.RadioButton52.AutoSize = True
        Me.RadioButton52.Location = New System.Drawing.Point(16, 21)
        Me.RadioButton52.Name = "RadioButton52"
        Me.RadioButton52.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton52.TabIndex = 4
        Me.RadioButton52.TabStop = True
        Me.RadioButton52.Text = "1"
        Me.RadioButton52.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(65, 139)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(13, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "4"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(65, 106)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(13, 13)
        Me.Label22.TabIndex = 5
        Me.Label22.Text = "3"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(65, 71)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(13, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "2"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(65, 35)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(13, 13)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "1"
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(85, 136)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(79, 20)
        Me.TextBox9.TabIndex = 0
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(85, 103)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(79, 20)
        Me.TextBox10.TabIndex = 0
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(85, 68)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(79, 20)
        Me.TextBox11.TabIndex = 0
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(85, 32)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(79, 20)
        Me.TextBox12.TabIndex = 0
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(65, 152)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(13, 13)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "6"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(65, 126)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(13, 13)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "5"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(65, 100)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(13, 13)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "4"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(65, 74)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(13, 13)
        Me.Label28.TabIndex = 1
        Me.Label28.Text = "3"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(65, 48)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(13, 13)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "2"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(65, 22)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(13, 13)
        Me.Label30.TabIndex = 1
        Me.Label30.Text = "1"
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(96, 149)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(79, 20)
        Me.TextBox13.TabIndex = 0
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(96, 123)
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(79, 20)
        Me.TextBox14.TabIndex = 0
        '
        'TextBox15
        '
        Me.TextBox15.Location = New System.Drawing.Point(96, 97)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.Size = New System.Drawing.Size(79, 20)
        Me.TextBox15.TabIndex = 0
        '
        'TextBox16
        '
        Me.TextBox16.Location = New System.Drawing.Point(96, 19)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.Size = New System.Drawing.Size(79, 20)
        Me.TextBox16.TabIndex = 0
        '
        'TextBox17
        '
        Me.TextBox17.Location = New System.Drawing.Point(96, 45)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.Size = New System.Drawing.Size(79, 20)
        Me.TextBox17.TabIndex = 0
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(96, 71)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(79, 20)
        Me.TextBox18.TabIndex = 0
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(636, 50)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(31, 19)
        Me.Button24.TabIndex = 20
        Me.Button24.Text = "-"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(636, 29)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(31, 19)
        Me.Button25.TabIndex = 20
        Me.Button25.Text = "-"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(7, 50)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(31, 19)
        Me.Button26.TabIndex = 20
        Me.Button26.Text = "++"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(7, 29)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(31, 19)
        Me.Button27.TabIndex = 20
        Me.Button27.Text = "++"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(833, 50)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(29, 19)
        Me.Button28.TabIndex = 20
        Me.Button28.Text = "Go"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(705, 50)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(52, 19)
        Me.Button29.TabIndex = 20
        Me.Button29.Text = "Stop"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(833, 29)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(29, 19)
        Me.Button30.TabIndex = 20
        Me.Button30.Text = "Go"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(772, 50)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(55, 20)
        Me.TextBox19.TabIndex = 26
        '
        'Button31
        '
        Me.Button31.Location = New System.Drawing.Point(705, 29)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(52, 19)
        Me.Button31.TabIndex = 20
        Me.Button31.Text = "Stop"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'Button32
        '
        Me.Button32.Location = New System.Drawing.Point(664, 50)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(35, 19)
        Me.Button32.TabIndex = 20
        Me.Button32.Text = "--"
        Me.Button32.UseVisualStyleBackColor = True
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(772, 29)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(55, 20)
        Me.TextBox20.TabIndex = 26
        '
        'Button33
        '
        Me.Button33.Location = New System.Drawing.Point(35, 50)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(35, 19)
        Me.Button33.TabIndex = 20
        Me.Button33.Text = "+"
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Button34
        '
        Me.Button34.Location = New System.Drawing.Point(664, 29)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(35, 19)
        Me.Button34.TabIndex = 20
        Me.Button34.Text = "--"
        Me.Button34.UseVisualStyleBackColor = True
        '
        'Button35
        '
        Me.Button35.Location = New System.Drawing.Point(35, 29)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(35, 19)
        Me.Button35.TabIndex = 20
        Me.Button35.Text = "+"
        Me.Button35.UseVisualStyleBackColor = True
        '
        'TrackBar3
        '
        Me.TrackBar3.Location = New System.Drawing.Point(76, 50)
        Me.TrackBar3.Name = "TrackBar3"
        Me.TrackBar3.Size = New System.Drawing.Size(563, 45)
        Me.TrackBar3.TabIndex = 18
        '
        'TrackBar6
        '
        Me.TrackBar6.Location = New System.Drawing.Point(76, 15)
        Me.TrackBar6.Name = "TrackBar6"
        Me.TrackBar6.Size = New System.Drawing.Size(563, 45)
        Me.TrackBar6.TabIndex = 19
        Me.TrackBar6.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(879, 19)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(19, 13)
        Me.Label31.TabIndex = 29
        Me.Label31.Text = "Clr"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(830, 19)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(27, 13)
        Me.Label32.TabIndex = 29
        Me.Label32.Text = "Max"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(783, 19)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(24, 13)
        Me.Label33.TabIndex = 29
        Me.Label33.Text = "Min"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(734, 19)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(34, 13)
        Me.Label34.TabIndex = 29
        Me.Label34.Text = "Value"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(621, 19)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(46, 13)
        Me.Label35.TabIndex = 29
        Me.Label35.Text = "Channel"
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(890, 297)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(54, 23)
        Me.Button36.TabIndex = 28
        Me.Button36.Text = "Save"
        Me.Button36.UseVisualStyleBackColor = True
        '
        'Button37
        '
        Me.Button37.Location = New System.Drawing.Point(808, 297)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(54, 23)
        Me.Button37.TabIndex = 28
        Me.Button37.Text = "Stop"
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.Location = New System.Drawing.Point(748, 297)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(54, 23)
        Me.Button38.TabIndex = 28
        Me.Button38.Text = "Run"
        Me.Button38.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.Location = New System.Drawing.Point(882, 234)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(17, 20)
        Me.Button39.TabIndex = 27
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button40
        '
        Me.Button40.Location = New System.Drawing.Point(882, 207)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(17, 20)
        Me.Button40.TabIndex = 27
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.Location = New System.Drawing.Point(882, 180)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(17, 20)
        Me.Button41.TabIndex = 27
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.Location = New System.Drawing.Point(882, 152)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(17, 20)
        Me.Button42.TabIndex = 27
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Button43
        '
        Me.Button43.Location = New System.Drawing.Point(882, 126)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(17, 20)
        Me.Button43.TabIndex = 27
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Button44
        '
        Me.Button44.Location = New System.Drawing.Point(882, 98)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(17, 20)
        Me.Button44.TabIndex = 27
        Me.Button44.UseVisualStyleBackColor = True
        '
        'Button45
        '
        Me.Button45.Location = New System.Drawing.Point(882, 72)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(17, 20)
        Me.Button45.TabIndex = 27
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Button46
        '
        Me.Button46.Location = New System.Drawing.Point(882, 45)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(17, 20)
        Me.Button46.TabIndex = 27
        Me.Button46.UseVisualStyleBackColor = True
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(833, 234)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(43, 20)
        Me.TextBox21.TabIndex = 24
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(833, 207)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(43, 20)
        Me.TextBox22.TabIndex = 24
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(833, 180)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(43, 20)
        Me.TextBox23.TabIndex = 24
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(833, 152)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(43, 20)
        Me.TextBox24.TabIndex = 24
        '
        'TextBox46
        '
        Me.TextBox46.Location = New System.Drawing.Point(833, 126)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.Size = New System.Drawing.Size(43, 20)
        Me.TextBox46.TabIndex = 24
        '
        'TextBox47
        '
        Me.TextBox47.Location = New System.Drawing.Point(833, 98)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.Size = New System.Drawing.Size(43, 20)
        Me.TextBox47.TabIndex = 24
        '
        'TextBox48
        '
        Me.TextBox48.Location = New System.Drawing.Point(833, 72)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.Size = New System.Drawing.Size(43, 20)
        Me.TextBox48.TabIndex = 24
        '
        'TextBox49
        '
        Me.TextBox49.Location = New System.Drawing.Point(833, 45)
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(43, 20)
        Me.TextBox49.TabIndex = 24
        '
        'TextBox50
        '
        Me.TextBox50.Location = New System.Drawing.Point(785, 234)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.Size = New System.Drawing.Size(42, 20)
        Me.TextBox50.TabIndex = 25
        '
        'TextBox51
        '
        Me.TextBox51.Location = New System.Drawing.Point(785, 207)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.Size = New System.Drawing.Size(42, 20)
        Me.TextBox51.TabIndex = 25
        '
        'TextBox52
        '
        Me.TextBox52.Location = New System.Drawing.Point(785, 180)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.Size = New System.Drawing.Size(42, 20)
        Me.TextBox52.TabIndex = 25
        '
        'TextBox53
        '
        Me.TextBox53.Location = New System.Drawing.Point(785, 152)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.Size = New System.Drawing.Size(42, 20)
        Me.TextBox53.TabIndex = 25
        '
        'TextBox54
        '
        Me.TextBox54.Location = New System.Drawing.Point(785, 126)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.Size = New System.Drawing.Size(42, 20)
        Me.TextBox54.TabIndex = 25
        '
        'TextBox55
        '
        Me.TextBox55.Location = New System.Drawing.Point(785, 98)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.Size = New System.Drawing.Size(42, 20)
        Me.TextBox55.TabIndex = 25
        '
        'TextBox56
        '
        Me.TextBox56.Location = New System.Drawing.Point(785, 72)
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(42, 20)
        Me.TextBox56.TabIndex = 25
        '
        'TextBox57
        '
        Me.TextBox57.Location = New System.Drawing.Point(785, 45)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.Size = New System.Drawing.Size(42, 20)
        Me.TextBox57.TabIndex = 25
        '
        'TextBox58
        '
        Me.TextBox58.Location = New System.Drawing.Point(737, 234)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.Size = New System.Drawing.Size(42, 20)
        Me.TextBox58.TabIndex = 26
        '
        'TextBox59
        '
        Me.TextBox59.Location = New System.Drawing.Point(737, 207)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.Size = New System.Drawing.Size(42, 20)
        Me.TextBox59.TabIndex = 26
        '
        'TextBox60
        '
        Me.TextBox60.Location = New System.Drawing.Point(737, 180)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.Size = New System.Drawing.Size(42, 20)
        Me.TextBox60.TabIndex = 26
        '
        'TextBox61
        '
        Me.TextBox61.Location = New System.Drawing.Point(737, 152)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.Size = New System.Drawing.Size(42, 20)
        Me.TextBox61.TabIndex = 26
        '
        'TextBox62
        '
        Me.TextBox62.Location = New System.Drawing.Point(737, 126)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.Size = New System.Drawing.Size(42, 20)
        Me.TextBox62.TabIndex = 26
        '
        'TextBox63
        '
        Me.TextBox63.Location = New System.Drawing.Point(737, 98)
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(42, 20)
        Me.TextBox63.TabIndex = 26
        '
        'TextBox64
        '
        Me.TextBox64.Location = New System.Drawing.Point(737, 72)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.Size = New System.Drawing.Size(42, 20)
        Me.TextBox64.TabIndex = 26
        '
        'TextBox65
        '
        Me.TextBox65.Location = New System.Drawing.Point(737, 45)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.Size = New System.Drawing.Size(42, 20)
        Me.TextBox65.TabIndex = 26
        '
        'ComboBox17
        '
        Me.ComboBox17.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.ComboBox17.FormattingEnabled = True
        Me.ComboBox17.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox17.Location = New System.Drawing.Point(622, 233)
        Me.ComboBox17.Name = "ComboBox17"
        Me.ComboBox17.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox17.TabIndex = 21
        Me.ComboBox17.Text = "Off"
        '
        'ComboBox18
        '
        Me.ComboBox18.ForeColor = System.Drawing.Color.SpringGreen
        Me.ComboBox18.FormattingEnabled = True
        Me.ComboBox18.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox18.Location = New System.Drawing.Point(622, 206)
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox18.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox18.TabIndex = 22
        Me.ComboBox18.Text = "Off"
        '
        'ComboBox19
        '
        Me.ComboBox19.ForeColor = System.Drawing.Color.OliveDrab
        Me.ComboBox19.FormattingEnabled = True
        Me.ComboBox19.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox19.Location = New System.Drawing.Point(622, 179)
        Me.ComboBox19.Name = "ComboBox19"
        Me.ComboBox19.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox19.TabIndex = 23
        Me.ComboBox19.Text = "Off"
        '
        'ComboBox20
        '
        Me.ComboBox20.ForeColor = System.Drawing.Color.DarkGoldenrod
        Me.ComboBox20.FormattingEnabled = True
        Me.ComboBox20.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox20.Location = New System.Drawing.Point(622, 152)
        Me.ComboBox20.Name = "ComboBox20"
        Me.ComboBox20.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox20.TabIndex = 17
        Me.ComboBox20.Text = "Off"
        '
        'ComboBox21
        '
        Me.ComboBox21.ForeColor = System.Drawing.Color.DarkOrange
        Me.ComboBox21.FormattingEnabled = True
        Me.ComboBox21.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox21.Location = New System.Drawing.Point(622, 125)
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox21.TabIndex = 16
        Me.ComboBox21.Text = "Off"
        '
        'ComboBox22
        '
        Me.ComboBox22.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ComboBox22.FormattingEnabled = True
        Me.ComboBox22.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox22.Location = New System.Drawing.Point(622, 98)
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox22.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox22.TabIndex = 18
        Me.ComboBox22.Text = "Off"
        '
        'ComboBox23
        '
        Me.ComboBox23.ForeColor = System.Drawing.Color.Salmon
        Me.ComboBox23.FormattingEnabled = True
        Me.ComboBox23.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox23.Location = New System.Drawing.Point(622, 71)
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox23.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox23.TabIndex = 20
        Me.ComboBox23.Text = "Off"
        '
        'ComboBox24
        '
        Me.ComboBox24.ForeColor = System.Drawing.Color.Red
        Me.ComboBox24.FormattingEnabled = True
        Me.ComboBox24.Items.AddRange(New Object() {"Off", "Amps 1", "Amps 2", "Batt Volt", "Temp 1", "Temp 2"})
        Me.ComboBox24.Location = New System.Drawing.Point(622, 44)
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox24.Size = New System.Drawing.Size(109, 21)
        Me.ComboBox24.TabIndex = 19
        Me.ComboBox24.Text = "Off"
        '
        'RadioButton53
        '
        Me.RadioButton53.AutoSize = True
        Me.RadioButton53.Location = New System.Drawing.Point(416, 21)
        Me.RadioButton53.Name = "RadioButton53"
        Me.RadioButton53.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton53.TabIndex = 4
        Me.RadioButton53.TabStop = True
        Me.RadioButton53.Text = "9"
        Me.RadioButton53.UseVisualStyleBackColor = True
        '
        'RadioButton54
        '
        Me.RadioButton54.AutoSize = True
        Me.RadioButton54.Location = New System.Drawing.Point(366, 21)
        Me.RadioButton54.Name = "RadioButton54"
        Me.RadioButton54.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton54.TabIndex = 4
        Me.RadioButton54.TabStop = True
        Me.RadioButton54.Text = "8"
        Me.RadioButton54.UseVisualStyleBackColor = True
        '
        'RadioButton55
        '
        Me.RadioButton55.AutoSize = True
        Me.RadioButton55.Location = New System.Drawing.Point(316, 21)
        Me.RadioButton55.Name = "RadioButton55"
        Me.RadioButton55.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton55.TabIndex = 4
        Me.RadioButton55.TabStop = True
        Me.RadioButton55.Text = "7"
        Me.RadioButton55.UseVisualStyleBackColor = True
        '
        'RadioButton56
        '
        Me.RadioButton56.AutoSize = True
        Me.RadioButton56.Location = New System.Drawing.Point(266, 21)
        Me.RadioButton56.Name = "RadioButton56"
        Me.RadioButton56.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton56.TabIndex = 4
        Me.RadioButton56.TabStop = True
        Me.RadioButton56.Text = "6"
        Me.RadioButton56.UseVisualStyleBackColor = True
        '
        'RadioButton57
        '
        Me.RadioButton57.AutoSize = True
        Me.RadioButton57.Location = New System.Drawing.Point(216, 21)
        Me.RadioButton57.Name = "RadioButton57"
        Me.RadioButton57.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton57.TabIndex = 4
        Me.RadioButton57.TabStop = True
        Me.RadioButton57.Text = "5"
        Me.RadioButton57.UseVisualStyleBackColor = True
        '
        'RadioButton58
        '
        Me.RadioButton58.AutoSize = True
        Me.RadioButton58.Location = New System.Drawing.Point(166, 21)
        Me.RadioButton58.Name = "RadioButton58"
        Me.RadioButton58.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton58.TabIndex = 4
        Me.RadioButton58.TabStop = True
        Me.RadioButton58.Text = "4"
        Me.RadioButton58.UseVisualStyleBackColor = True
        '
        'RadioButton59
        '
        Me.RadioButton59.AutoSize = True
        Me.RadioButton59.Location = New System.Drawing.Point(116, 21)
        Me.RadioButton59.Name = "RadioButton59"
        Me.RadioButton59.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton59.TabIndex = 4
        Me.RadioButton59.TabStop = True
        Me.RadioButton59.Text = "3"
        Me.RadioButton59.UseVisualStyleBackColor = True
        '
        'RadioButton60
        '
        Me.RadioButton60.AutoSize = True
        Me.RadioButton60.Location = New System.Drawing.Point(66, 21)
        Me.RadioButton60.Name = "RadioButton60"
        Me.RadioButton60.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton60.TabIndex = 4
        Me.RadioButton60.TabStop = True
        Me.RadioButton60.Text = "2"
        Me.RadioButton60.UseVisualStyleBackColor = True
        '
        'RadioButton61
        '
        Me.RadioButton61.AutoSize = True
        Me.RadioButton61.Location = New System.Drawing.Point(16, 21)
        Me.RadioButton61.Name = "RadioButton61"
        Me.RadioButton61.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton61.TabIndex = 4
        Me.RadioButton61.TabStop = True
        Me.RadioButton61.Text = "1"
        Me.RadioButton61.UseVisualStyleBackColor = True
        '
        'RadioButton84
        '
        Me.RadioButton84.AutoSize = True
        Me.RadioButton84.Location = New System.Drawing.Point(415, 16)
        Me.RadioButton84.Name = "RadioButton84"
        Me.RadioButton84.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton84.TabIndex = 4
        Me.RadioButton84.TabStop = True
        Me.RadioButton84.Text = "8"
        Me.RadioButton84.UseVisualStyleBackColor = True
        '
        'RadioButton85
        '
        Me.RadioButton85.AutoSize = True
        Me.RadioButton85.Location = New System.Drawing.Point(358, 16)
        Me.RadioButton85.Name = "RadioButton85"
        Me.RadioButton85.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton85.TabIndex = 4
        Me.RadioButton85.TabStop = True
        Me.RadioButton85.Text = "7"
        Me.RadioButton85.UseVisualStyleBackColor = True
        '
        'RadioButton86
        '
        Me.RadioButton86.AutoSize = True
        Me.RadioButton86.Location = New System.Drawing.Point(301, 16)
        Me.RadioButton86.Name = "RadioButton86"
        Me.RadioButton86.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton86.TabIndex = 4
        Me.RadioButton86.TabStop = True
        Me.RadioButton86.Text = "6"
        Me.RadioButton86.UseVisualStyleBackColor = True
        '
        'RadioButton87
        '
        Me.RadioButton87.AutoSize = True
        Me.RadioButton87.Location = New System.Drawing.Point(244, 16)
        Me.RadioButton87.Name = "RadioButton87"
        Me.RadioButton87.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton87.TabIndex = 4
        Me.RadioButton87.TabStop = True
        Me.RadioButton87.Text = "5"
        Me.RadioButton87.UseVisualStyleBackColor = True
        '
        'RadioButton88
        '
        Me.RadioButton88.AutoSize = True
        Me.RadioButton88.Location = New System.Drawing.Point(187, 16)
        Me.RadioButton88.Name = "RadioButton88"
        Me.RadioButton88.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton88.TabIndex = 4
        Me.RadioButton88.TabStop = True
        Me.RadioButton88.Text = "4"
        Me.RadioButton88.UseVisualStyleBackColor = True
        '
        'RadioButton89
        '
        Me.RadioButton89.AutoSize = True
        Me.RadioButton89.Location = New System.Drawing.Point(130, 16)
        Me.RadioButton89.Name = "RadioButton89"
        Me.RadioButton89.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton89.TabIndex = 4
        Me.RadioButton89.TabStop = True
        Me.RadioButton89.Text = "3"
        Me.RadioButton89.UseVisualStyleBackColor = True
        '
        'RadioButton90
        '
        Me.RadioButton90.AutoSize = True
        Me.RadioButton90.Location = New System.Drawing.Point(73, 16)
        Me.RadioButton90.Name = "RadioButton90"
        Me.RadioButton90.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton90.TabIndex = 4
        Me.RadioButton90.TabStop = True
        Me.RadioButton90.Text = "2"
        Me.RadioButton90.UseVisualStyleBackColor = True
        '
        'RadioButton91
        '
        Me.RadioButton91.AutoSize = True
        Me.RadioButton91.Location = New System.Drawing.Point(16, 16)
        Me.RadioButton91.Name = "RadioButton91"
        Me.RadioButton91.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton91.TabIndex = 4
        Me.RadioButton91.TabStop = True
        Me.RadioButton91.Text = "1"
        Me.RadioButton91.UseVisualStyleBackColor = True
        '
        'Button47
        '
        Me.Button47.Location = New System.Drawing.Point(636, 50)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(31, 19)
        Me.Button47.TabIndex = 20
        Me.Button47.Text = "-"
        Me.Button47.UseVisualStyleBackColor = True
        '
        'Button48
        '
        Me.Button48.Location = New System.Drawing.Point(636, 29)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(31, 19)
        Me.Button48.TabIndex = 20
        Me.Button48.Text = "-"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'Button49
        '
        Me.Button49.Location = New System.Drawing.Point(7, 50)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(31, 19)
        Me.Button49.TabIndex = 20
        Me.Button49.Text = "++"
        Me.Button49.UseVisualStyleBackColor = True
        '
        'Button50
        '
        Me.Button50.Location = New System.Drawing.Point(7, 29)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(31, 19)
        Me.Button50.TabIndex = 20
        Me.Button50.Text = "++"
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Button51
        '
        Me.Button51.Location = New System.Drawing.Point(833, 50)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(29, 19)
        Me.Button51.TabIndex = 20
        Me.Button51.Text = "Go"
        Me.Button51.UseVisualStyleBackColor = True
        '
        'Button52
        '
        Me.Button52.Location = New System.Drawing.Point(705, 50)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(52, 19)
        Me.Button52.TabIndex = 20
        Me.Button52.Text = "Stop"
        Me.Button52.UseVisualStyleBackColor = True
        '
        'Button53
        '
        Me.Button53.Location = New System.Drawing.Point(833, 29)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(29, 19)
        Me.Button53.TabIndex = 20
        Me.Button53.Text = "Go"
        Me.Button53.UseVisualStyleBackColor = True
        '
        'TextBox66
        '
        Me.TextBox66.Location = New System.Drawing.Point(772, 50)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.Size = New System.Drawing.Size(55, 20)
        Me.TextBox66.TabIndex = 26
        '
        'Button54
        '
        Me.Button54.Location = New System.Drawing.Point(705, 29)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(52, 19)
        Me.Button54.TabIndex = 20
        Me.Button54.Text = "Stop"
        Me.Button54.UseVisualStyleBackColor = True
        '
        'Button55
        '
        Me.Button55.Location = New System.Drawing.Point(664, 50)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(35, 19)
        Me.Button55.TabIndex = 20
        Me.Button55.Text = "--"
        Me.Button55.UseVisualStyleBackColor = True
        '
        'TextBox67
        '
        Me.TextBox67.Location = New System.Drawing.Point(772, 29)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.Size = New System.Drawing.Size(55, 20)
        Me.TextBox67.TabIndex = 26
        '
        'Button56
        '
        Me.Button56.Location = New System.Drawing.Point(35, 50)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(35, 19)
        Me.Button56.TabIndex = 20
        Me.Button56.Text = "+"
        Me.Button56.UseVisualStyleBackColor = True
        '
        'Button57
        '
        Me.Button57.Location = New System.Drawing.Point(664, 29)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(35, 19)
        Me.Button57.TabIndex = 20
        Me.Button57.Text = "--"
        Me.Button57.UseVisualStyleBackColor = True
        '
        'Button58
        '
        Me.Button58.Location = New System.Drawing.Point(35, 29)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(35, 19)
        Me.Button58.TabIndex = 20
        Me.Button58.Text = "+"
        Me.Button58.UseVisualStyleBackColor = True
        '
        'TrackBar7
        '
        Me.TrackBar7.Location = New System.Drawing.Point(76, 50)
        Me.TrackBar7.Name = "TrackBar7"
        Me.TrackBar7.Size = New System.Drawing.Size(563, 45)
        Me.TrackBar7.TabIndex = 18
        '
        'TrackBar8
        '
        Me.TrackBar8.Location = New System.Drawing.Point(76, 15)
        Me.TrackBar8.Name = "TrackBar8"
        Me.TrackBar8.Size = New System.Drawing.Size(563, 45)
        Me.TrackBar8.TabIndex = 19
        Me.TrackBar8.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(65, 152)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(13, 13)
        Me.Label41.TabIndex = 1
        Me.Label41.Text = "6"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(65, 126)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(13, 13)
        Me.Label42.TabIndex = 1
        Me.Label42.Text = "5"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(65, 100)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(13, 13)
        Me.Label43.TabIndex = 1
        Me.Label43.Text = "4"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(65, 74)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(13, 13)
        Me.Label44.TabIndex = 1
        Me.Label44.Text = "3"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(65, 48)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(13, 13)
        Me.Label45.TabIndex = 1
        Me.Label45.Text = "2"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(65, 22)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(13, 13)
        Me.Label46.TabIndex = 1
        Me.Label46.Text = "1"
        '
        'TextBox94
        '
        Me.TextBox94.Location = New System.Drawing.Point(96, 149)
        Me.TextBox94.Name = "TextBox94"
        Me.TextBox94.Size = New System.Drawing.Size(79, 20)
        Me.TextBox94.TabIndex = 0
        '
        'TextBox95
        '
        Me.TextBox95.Location = New System.Drawing.Point(96, 123)
        Me.TextBox95.Name = "TextBox95"
        Me.TextBox95.Size = New System.Drawing.Size(79, 20)
        Me.TextBox95.TabIndex = 0
        '
        'TextBox96
        '
        Me.TextBox96.Location = New System.Drawing.Point(96, 97)
        Me.TextBox96.Name = "TextBox96"
        Me.TextBox96.Size = New System.Drawing.Size(79, 20)
        Me.TextBox96.TabIndex = 0
        '
        'TextBox97
        '
        Me.TextBox97.Location = New System.Drawing.Point(96, 19)
        Me.TextBox97.Name = "TextBox97"
        Me.TextBox97.Size = New System.Drawing.Size(79, 20)
        Me.TextBox97.TabIndex = 0
        '
        'TextBox98
        '
        Me.TextBox98.Location = New System.Drawing.Point(96, 45)
        Me.TextBox98.Name = "TextBox98"
        Me.TextBox98.Size = New System.Drawing.Size(79, 20)
        Me.TextBox98.TabIndex = 0
        '
        'TextBox99
        '
        Me.TextBox99.Location = New System.Drawing.Point(96, 71)
        Me.TextBox99.Name = "TextBox99"
        Me.TextBox99.Size = New System.Drawing.Size(79, 20)
        Me.TextBox99.TabIndex = 0
        '
        'dlgLoadProfile
        '
        Me.dlgLoadProfile.FileName = "Profile.xml"
        Me.dlgLoadProfile.Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"
        Me.dlgLoadProfile.Title = "Load Profile"
        '
        'dlgSaveProfile
        '
        Me.dlgSaveProfile.DefaultExt = "*.xml"
        Me.dlgSaveProfile.FileName = "Profile.xml"
        Me.dlgSaveProfile.Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"
        Me.dlgSaveProfile.Title = "Save Profile"
        '
        'chkWorkOffline
        '
        Me.chkWorkOffline.AutoSize = True
        Me.chkWorkOffline.Location = New System.Drawing.Point(818, 12)
        Me.chkWorkOffline.Name = "chkWorkOffline"
        Me.chkWorkOffline.Size = New System.Drawing.Size(86, 17)
        Me.chkWorkOffline.TabIndex = 7
        Me.chkWorkOffline.Text = "Work Offline"
        Me.chkWorkOffline.UseVisualStyleBackColor = True
        '
        'ddlPowerBoard
        '
        Me.ddlPowerBoard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlPowerBoard.FormattingEnabled = True
        Me.ddlPowerBoard.Location = New System.Drawing.Point(818, 36)
        Me.ddlPowerBoard.Name = "ddlPowerBoard"
        Me.ddlPowerBoard.Size = New System.Drawing.Size(91, 21)
        Me.ddlPowerBoard.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(747, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Sensor Model:"
        '
        'timerCheckController
        '
        Me.timerCheckController.Interval = 1000
        '
        'workerSaveToController
        '
        Me.workerSaveToController.WorkerReportsProgress = True
        Me.workerSaveToController.WorkerSupportsCancellation = True
        '
        'ilStop
        '
        Me.ilStop.ImageStream = CType(resources.GetObject("ilStop.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilStop.TransparentColor = System.Drawing.Color.Transparent
        Me.ilStop.Images.SetKeyName(0, "Ready")
        Me.ilStop.Images.SetKeyName(1, "Stopped")
        Me.ilStop.Images.SetKeyName(2, "Disabled")
        '
        'stripStatus
        '
        Me.stripStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblPortsList, Me.lblPortStatus, Me.lblFID, Me.lblDeviceStatus})
        Me.stripStatus.Location = New System.Drawing.Point(0, 756)
        Me.stripStatus.Name = "stripStatus"
        Me.stripStatus.Size = New System.Drawing.Size(1016, 25)
        Me.stripStatus.TabIndex = 25
        Me.stripStatus.Text = "StatusStrip1"
        '
        'lblPortsList
        '
        Me.lblPortsList.AutoSize = False
        Me.lblPortsList.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblPortsList.Name = "lblPortsList"
        Me.lblPortsList.Size = New System.Drawing.Size(721, 20)
        Me.lblPortsList.Spring = True
        Me.lblPortsList.Text = "Found: COM1 COM7"
        Me.lblPortsList.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPortStatus
        '
        Me.lblPortStatus.AutoSize = False
        Me.lblPortStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblPortStatus.Name = "lblPortStatus"
        Me.lblPortStatus.Size = New System.Drawing.Size(200, 20)
        Me.lblPortStatus.Text = "COM1 is Open"
        Me.lblPortStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFID
        '
        Me.lblFID.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.lblFID.Name = "lblFID"
        Me.lblFID.Size = New System.Drawing.Size(80, 20)
        Me.lblFID.Text = firmwarePrefix
        Me.lblFID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDeviceStatus
        '
        Me.lblDeviceStatus.AutoSize = False
        Me.lblDeviceStatus.Image = CType(resources.GetObject("lblDeviceStatus.Image"), System.Drawing.Image)
        Me.lblDeviceStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDeviceStatus.Name = "lblDeviceStatus"
        Me.lblDeviceStatus.Size = New System.Drawing.Size(120, 20)
        Me.lblDeviceStatus.Text = "Connected"
        Me.lblDeviceStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'workerLoadFromController
        '
        Me.workerLoadFromController.WorkerReportsProgress = True
        Me.workerLoadFromController.WorkerSupportsCancellation = True
        '
        'lblApplicationTitle
        '
        Me.lblApplicationTitle.AutoSize = True
        Me.lblApplicationTitle.Font = New System.Drawing.Font("Arial", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblApplicationTitle.Location = New System.Drawing.Point(304, 12)
        Me.lblApplicationTitle.Name = "lblApplicationTitle"
        Me.lblApplicationTitle.Size = New System.Drawing.Size(175, 26)
        Me.lblApplicationTitle.TabIndex = 1
        Me.lblApplicationTitle.Text = "Application Title"
        '
        'lblRevision
        '
        Me.lblRevision.AutoSize = True
        Me.lblRevision.Location = New System.Drawing.Point(307, 38)
        Me.lblRevision.Name = "lblRevision"
        Me.lblRevision.Size = New System.Drawing.Size(88, 13)
        Me.lblRevision.TabIndex = 2
        Me.lblRevision.Text = "Rev {0}.{1}. {2}"
        '
        'AxStrip1
        '
        Me.AxStrip1.Location = New System.Drawing.Point(30, 6)
        Me.AxStrip1.Name = "AxStrip1"
        Me.AxStrip1.OcxState = CType(resources.GetObject("AxStrip1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxStrip1.Size = New System.Drawing.Size(600, 312)
        Me.AxStrip1.TabIndex = 3
        '
        'AxStrip3
        '
        Me.AxStrip3.Location = New System.Drawing.Point(7, 19)
        Me.AxStrip3.Name = "AxStrip3"
        Me.AxStrip3.OcxState = CType(resources.GetObject("AxStrip3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxStrip3.Size = New System.Drawing.Size(556, 290)
        Me.AxStrip3.TabIndex = 15
        '
        'btnViewPinout
        '
        Me.btnViewPinout.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnViewPinout.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnViewPinout.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnViewPinout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnViewPinout.Location = New System.Drawing.Point(915, 34)
        Me.btnViewPinout.Name = "btnViewPinout"
        Me.btnViewPinout.Size = New System.Drawing.Size(92, 23)
        Me.btnViewPinout.TabIndex = 12
        Me.btnViewPinout.Text = "View Pinout..."
        Me.btnViewPinout.UseVisualStyleBackColor = True
        '
        'workerDownloadCode
        '
        Me.workerDownloadCode.WorkerReportsProgress = True
        Me.workerDownloadCode.WorkerSupportsCancellation = True
        '
        'timerChangeList
        '
        Me.timerChangeList.Interval = 2000
        '
        'timerRevision
        '
        Me.timerRevision.Interval = 200
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(553, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Script:"
        '
        'btnRun
        '
        Me.btnRun.Enabled = False
        Me.btnRun.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnRun.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnRun.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRun.Location = New System.Drawing.Point(589, 33)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(51, 23)
        Me.btnRun.TabIndex = 5
        Me.btnRun.Text = "Run"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.Enabled = False
        Me.btnStop.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnStop.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnStop.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnStop.Location = New System.Drawing.Point(640, 33)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(51, 23)
        Me.btnStop.TabIndex = 6
        Me.btnStop.Text = "Pause"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'ddlComPort
        '
        Me.ddlComPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlComPort.FormattingEnabled = True
        Me.ddlComPort.Location = New System.Drawing.Point(818, 63)
        Me.ddlComPort.Name = "ddlComPort"
        Me.ddlComPort.Size = New System.Drawing.Size(91, 21)
        Me.ddlComPort.TabIndex = 11
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(747, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "COM Port:"
        '
        'btnUpdateScript
        '
        Me.btnUpdateScript.Enabled = False
        Me.btnUpdateScript.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnUpdateScript.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnUpdateScript.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnUpdateScript.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdateScript.Location = New System.Drawing.Point(589, 57)
        Me.btnUpdateScript.Name = "btnUpdateScript"
        Me.btnUpdateScript.Size = New System.Drawing.Size(153, 23)
        Me.btnUpdateScript.TabIndex = 28
        Me.btnUpdateScript.Text = "Update Script..."
        Me.btnUpdateScript.UseVisualStyleBackColor = True
        '
        'btnRestart
        '
        Me.btnRestart.Enabled = False
        Me.btnRestart.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnRestart.FlatAppearance.MouseDownBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnRestart.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LightSkyBlue
        Me.btnRestart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRestart.Location = New System.Drawing.Point(691, 33)
        Me.btnRestart.Name = "btnRestart"
        Me.btnRestart.Size = New System.Drawing.Size(51, 23)
        Me.btnRestart.TabIndex = 27
        Me.btnRestart.Text = "Restart"
        Me.btnRestart.UseVisualStyleBackColor = True
        '
        'LogoBox
        '
        Me.LogoBox.Image = CType(resources.GetObject("LogoBox.Image"), System.Drawing.Image)
        Me.LogoBox.Location = New System.Drawing.Point(5, 12)
        Me.LogoBox.Name = "LogoBox"
        Me.LogoBox.Size = New System.Drawing.Size(293, 47)
        Me.LogoBox.TabIndex = 23
        Me.LogoBox.TabStop = False
        '
        'btnEmergencyStop
        '
        Me.btnEmergencyStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEmergencyStop.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEmergencyStop.Enabled = False
        Me.btnEmergencyStop.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnEmergencyStop.FlatAppearance.BorderSize = 0
        Me.btnEmergencyStop.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnEmergencyStop.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnEmergencyStop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEmergencyStop.ImageKey = "Ready"
        Me.btnEmergencyStop.ImageList = Me.ilStop
        Me.btnEmergencyStop.Location = New System.Drawing.Point(479, 1)
        Me.btnEmergencyStop.Margin = New System.Windows.Forms.Padding(0)
        Me.btnEmergencyStop.Name = "btnEmergencyStop"
        Me.btnEmergencyStop.Size = New System.Drawing.Size(75, 70)
        Me.btnEmergencyStop.TabIndex = 3
        Me.btnEmergencyStop.UseVisualStyleBackColor = True
        Me.btnEmergencyStop.Visible = False
        '
        'device
        '
        Me.device.CheckInterval = 250
        Me.device.ReadInterval = 10
        Me.device.SuspendDiscovery = False
        '
        'tpAHRS
        '
        Me.tpAHRS.Controls.Add(Me.ctrlAHRS)
        Me.tpAHRS.Location = New System.Drawing.Point(4, 22)
        Me.tpAHRS.Name = "tpAHRS"
        Me.tpAHRS.Size = New System.Drawing.Size(1003, 652)
        Me.tpAHRS.TabIndex = 6
        Me.tpAHRS.Text = "AHRS"
        Me.tpAHRS.UseVisualStyleBackColor = True
        '
        'ctrlAHRS
        '
        Me.ctrlAHRS.BackColor = System.Drawing.Color.White
        Me.ctrlAHRS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctrlAHRS.Location = New System.Drawing.Point(0, 0)
        Me.ctrlAHRS.Name = "ctrlAHRS"
        Me.ctrlAHRS.Size = New System.Drawing.Size(1003, 652)
        Me.ctrlAHRS.TabIndex = 0
        '
        'Roborun
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 781)
        Me.Controls.Add(Me.btnUpdateScript)
        Me.Controls.Add(Me.btnRestart)
        Me.Controls.Add(Me.ddlComPort)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.btnViewPinout)
        Me.Controls.Add(Me.stripStatus)
        Me.Controls.Add(Me.LogoBox)
        Me.Controls.Add(Me.ddlPowerBoard)
        Me.Controls.Add(Me.chkWorkOffline)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblRevision)
        Me.Controls.Add(Me.lblApplicationTitle)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.btnEmergencyStop)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Roborun"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TrackSensor"
        CType(Me.treeControlBoard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain.ResumeLayout(False)
        Me.TabConfig.ResumeLayout(False)
        Me.TabConfig.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.picExpandAll1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCollapseAll1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.treePowerBoard, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTrackSensorRun.ResumeLayout(False)
        Me.tpFlowSensorRun.ResumeLayout(False)
        Me.tpSyntax.ResumeLayout(False)
        CType(Me.TrackBar5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stripStatus.ResumeLayout(False)
        Me.stripStatus.PerformLayout()
        CType(Me.AxStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxStrip3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LogoBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAHRS.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnSaveToController As System.Windows.Forms.Button
    Friend WithEvents btnLoadFromController As System.Windows.Forms.Button
    Friend WithEvents btnLoadFromDisk As System.Windows.Forms.Button
    Friend WithEvents btnSaveToDisk As System.Windows.Forms.Button
    Friend WithEvents btnRestoreFactoryDefaults As System.Windows.Forms.Button
    Friend WithEvents btnAddRemoveLock As System.Windows.Forms.Button
    Friend WithEvents RadioButton85 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton86 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton87 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton88 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton89 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton90 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton91 As System.Windows.Forms.RadioButton
    Friend WithEvents Button47 As System.Windows.Forms.Button
    Friend WithEvents Button48 As System.Windows.Forms.Button
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents Button50 As System.Windows.Forms.Button
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents TextBox66 As System.Windows.Forms.TextBox
    Friend WithEvents Button54 As System.Windows.Forms.Button
    Friend WithEvents Button55 As System.Windows.Forms.Button
    Friend WithEvents TextBox67 As System.Windows.Forms.TextBox
    Friend WithEvents Button56 As System.Windows.Forms.Button
    Friend WithEvents Button57 As System.Windows.Forms.Button
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents TrackBar7 As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar8 As System.Windows.Forms.TrackBar
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents TextBox94 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox95 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox96 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox97 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox98 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox99 As System.Windows.Forms.TextBox
    Friend WithEvents dlgLoadProfile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSaveProfile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents workerSaveToController As System.ComponentModel.BackgroundWorker
    Friend WithEvents ilStop As System.Windows.Forms.ImageList
    Friend WithEvents stripStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents workerLoadFromController As System.ComponentModel.BackgroundWorker
    Friend WithEvents workerDownloadCode As System.ComponentModel.BackgroundWorker

End Class
