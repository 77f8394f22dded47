Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCImage
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As Label
    Public WithEvents UcLibColorCombo2 As LMWebCreatorKernelRes11.UCLibColorCombo
    Public WithEvents UcLibColorCombo1 As LMWebCreatorKernelRes11.UCLibColorCombo
    Friend WithEvents txtFN As LMUtilRes11.LMPathBox
    Friend WithEvents butFNSel As System.Windows.Forms.Button
    Friend WithEvents butDel As System.Windows.Forms.Button
    Friend WithEvents butMask As System.Windows.Forms.Button
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UCImage))
        Me.UcLibColorCombo2 = New LMWebCreatorKernelRes11.UCLibColorCombo()
        Me.butFNSel = New System.Windows.Forms.Button()
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFN = New LMUtilRes11.LMPathBox()
        Me.butDel = New System.Windows.Forms.Button()
        Me.UcLibColorCombo1 = New LMWebCreatorKernelRes11.UCLibColorCombo()
        Me.butMask = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'UcLibColorCombo2
        '
        Me.UcLibColorCombo2.AccessibleDescription = Nothing
        Me.UcLibColorCombo2.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorCombo2, "UcLibColorCombo2")
        Me.UcLibColorCombo2.BackgroundImage = Nothing
        Me.UcLibColorCombo2.CheckBoxTrans = False
        Me.UcLibColorCombo2.ComboOffsetX = 64
        Me.UcLibColorCombo2.Couleur = "GlobalColor1"
        Me.UcLibColorCombo2.HideTrans = False
        Me.UcLibColorCombo2.LabelOffsetX = 0
        Me.UcLibColorCombo2.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorCombo2.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorCombo2.Name = "UcLibColorCombo2"
        Me.UcLibColorCombo2.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorCombo2, resources.GetString("UcLibColorCombo2.ToolTip"))
        '
        'butFNSel
        '
        Me.butFNSel.AccessibleDescription = Nothing
        Me.butFNSel.AccessibleName = Nothing
        resources.ApplyResources(Me.butFNSel, "butFNSel")
        Me.butFNSel.BackgroundImage = Nothing
        Me.butFNSel.Font = Nothing
        Me.butFNSel.ForeColor = System.Drawing.SystemColors.Control
        Me.butFNSel.ImageList = Me.ImageUtilList
        Me.butFNSel.Name = "butFNSel"
        Me.ToolTip1.SetToolTip(Me.butFNSel, resources.GetString("butFNSel.ToolTip"))
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'txtFN
        '
        Me.txtFN.AccessibleDescription = Nothing
        Me.txtFN.AccessibleName = Nothing
        resources.ApplyResources(Me.txtFN, "txtFN")
        Me.txtFN.BackgroundImage = Nothing
        Me.txtFN.Font = Nothing
        Me.txtFN.Name = "txtFN"
        Me.ToolTip1.SetToolTip(Me.txtFN, resources.GetString("txtFN.ToolTip"))
        '
        'butDel
        '
        Me.butDel.AccessibleDescription = Nothing
        Me.butDel.AccessibleName = Nothing
        resources.ApplyResources(Me.butDel, "butDel")
        Me.butDel.BackgroundImage = Nothing
        Me.butDel.Font = Nothing
        Me.butDel.ForeColor = System.Drawing.SystemColors.Control
        Me.butDel.ImageList = Me.ImageUtilList
        Me.butDel.Name = "butDel"
        Me.ToolTip1.SetToolTip(Me.butDel, resources.GetString("butDel.ToolTip"))
        '
        'UcLibColorCombo1
        '
        Me.UcLibColorCombo1.AccessibleDescription = Nothing
        Me.UcLibColorCombo1.AccessibleName = Nothing
        resources.ApplyResources(Me.UcLibColorCombo1, "UcLibColorCombo1")
        Me.UcLibColorCombo1.BackgroundImage = Nothing
        Me.UcLibColorCombo1.CheckBoxTrans = False
        Me.UcLibColorCombo1.ComboOffsetX = 64
        Me.UcLibColorCombo1.Couleur = "GlobalColor1"
        Me.UcLibColorCombo1.HideTrans = False
        Me.UcLibColorCombo1.LabelOffsetX = 0
        Me.UcLibColorCombo1.MaximumSize = New System.Drawing.Size(1000, 22)
        Me.UcLibColorCombo1.MinimumSize = New System.Drawing.Size(20, 22)
        Me.UcLibColorCombo1.Name = "UcLibColorCombo1"
        Me.UcLibColorCombo1.NoPalette = False
        Me.ToolTip1.SetToolTip(Me.UcLibColorCombo1, resources.GetString("UcLibColorCombo1.ToolTip"))
        '
        'butMask
        '
        Me.butMask.AccessibleDescription = Nothing
        Me.butMask.AccessibleName = Nothing
        resources.ApplyResources(Me.butMask, "butMask")
        Me.butMask.BackgroundImage = Nothing
        Me.butMask.Font = Nothing
        Me.butMask.ForeColor = System.Drawing.SystemColors.Control
        Me.butMask.ImageList = Me.ImageUtilList
        Me.butMask.Name = "butMask"
        Me.ToolTip1.SetToolTip(Me.butMask, resources.GetString("butMask.ToolTip"))
        '
        'UCImage
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.UcLibColorCombo2)
        Me.Controls.Add(Me.butFNSel)
        Me.Controls.Add(Me.txtFN)
        Me.Controls.Add(Me.butDel)
        Me.Controls.Add(Me.UcLibColorCombo1)
        Me.Controls.Add(Me.butMask)
        Me.Controls.Add(Me.Label1)
        Me.Name = "UCImage"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.ResumeLayout(False)

    End Sub

End Class
