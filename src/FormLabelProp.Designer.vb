<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLabelProp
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLabelProp))
        Me.txtTopPressed = New System.Windows.Forms.TextBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtLeftPressed = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.ButOk = New System.Windows.Forms.Button
        Me.ButCancel = New System.Windows.Forms.Button
        Me.radEngravedRaised = New System.Windows.Forms.RadioButton
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.radNoneRaised = New System.Windows.Forms.RadioButton
        Me.radEmbossedRaised = New System.Windows.Forms.RadioButton
        Me.LmTextPosRaised = New LMUtilRes11.LMTextPos
        Me.RaisedPanTxtRaisedSetting = New System.Windows.Forms.Panel
        Me.RaisedPanTxtOverText = New System.Windows.Forms.Panel
        Me.txtRaised = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.ButLabelRaisedFont = New System.Windows.Forms.Button
        Me.ImageUtilList = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelBackPreviewRaised = New System.Windows.Forms.Panel
        Me.PanelPreviewRaised = New System.Windows.Forms.Panel
        Me.LabelPreview = New System.Windows.Forms.Label
        Me.PressPanTxtRaisedSetting = New System.Windows.Forms.Panel
        Me.ButLabelPressedFont = New System.Windows.Forms.Button
        Me.LmTextPosPressed = New LMUtilRes11.LMTextPos
        Me.radEmbossedPressed = New System.Windows.Forms.RadioButton
        Me.radNonePressed = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.radEngravedPressed = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PressCheckUseRaisedText = New System.Windows.Forms.CheckBox
        Me.PressPanTxtRaisedText = New System.Windows.Forms.Panel
        Me.txtPressed = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.PressCheckUseRaisedTextSettings = New System.Windows.Forms.CheckBox
        Me.PanelBackPreviewPressed = New System.Windows.Forms.Panel
        Me.PanelPreviewPressed = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.OverPanTxtRaisedSetting = New System.Windows.Forms.Panel
        Me.ButLabelOverFont = New System.Windows.Forms.Button
        Me.LmTextPosOver = New LMUtilRes11.LMTextPos
        Me.radEmbossedOver = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.radEngravedOver = New System.Windows.Forms.RadioButton
        Me.radNoneOver = New System.Windows.Forms.RadioButton
        Me.OverPanTxtRaisedText = New System.Windows.Forms.Panel
        Me.txtOver = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.OverCheckUseRaisedText = New System.Windows.Forms.CheckBox
        Me.OverCheckUseRaisedTextSettings = New System.Windows.Forms.CheckBox
        Me.PanelBackPreviewOver = New System.Windows.Forms.Panel
        Me.PanelPreviewOver = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtTopOver = New System.Windows.Forms.TextBox
        Me.txtLeftOver = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.LmShadowLine6 = New LMUtilRes11.LMShadowLine
        Me.LmShadowLine1 = New LMUtilRes11.LMShadowLine
        Me.LmShadowLine2 = New LMUtilRes11.LMShadowLine
        Me.PanelOver = New System.Windows.Forms.Panel
        Me.RaisedPanTxtRaisedSetting.SuspendLayout()
        Me.RaisedPanTxtOverText.SuspendLayout()
        Me.PanelBackPreviewRaised.SuspendLayout()
        Me.PressPanTxtRaisedSetting.SuspendLayout()
        Me.PressPanTxtRaisedText.SuspendLayout()
        Me.PanelBackPreviewPressed.SuspendLayout()
        Me.OverPanTxtRaisedSetting.SuspendLayout()
        Me.OverPanTxtRaisedText.SuspendLayout()
        Me.PanelBackPreviewOver.SuspendLayout()
        Me.PanelOver.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTopPressed
        '
        Me.txtTopPressed.AccessibleDescription = Nothing
        Me.txtTopPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.txtTopPressed, "txtTopPressed")
        Me.txtTopPressed.BackgroundImage = Nothing
        Me.txtTopPressed.Font = Nothing
        Me.txtTopPressed.Name = "txtTopPressed"
        '
        'Label39
        '
        Me.Label39.AccessibleDescription = Nothing
        Me.Label39.AccessibleName = Nothing
        resources.ApplyResources(Me.Label39, "Label39")
        Me.Label39.Font = Nothing
        Me.Label39.Name = "Label39"
        '
        'Label38
        '
        Me.Label38.AccessibleDescription = Nothing
        Me.Label38.AccessibleName = Nothing
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Font = Nothing
        Me.Label38.Name = "Label38"
        '
        'txtLeftPressed
        '
        Me.txtLeftPressed.AccessibleDescription = Nothing
        Me.txtLeftPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.txtLeftPressed, "txtLeftPressed")
        Me.txtLeftPressed.BackgroundImage = Nothing
        Me.txtLeftPressed.Font = Nothing
        Me.txtLeftPressed.Name = "txtLeftPressed"
        '
        'Label37
        '
        Me.Label37.AccessibleDescription = Nothing
        Me.Label37.AccessibleName = Nothing
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Font = Nothing
        Me.Label37.Name = "Label37"
        '
        'ButOk
        '
        Me.ButOk.AccessibleDescription = Nothing
        Me.ButOk.AccessibleName = Nothing
        resources.ApplyResources(Me.ButOk, "ButOk")
        Me.ButOk.BackgroundImage = Nothing
        Me.ButOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButOk.Font = Nothing
        Me.ButOk.Name = "ButOk"
        '
        'ButCancel
        '
        Me.ButCancel.AccessibleDescription = Nothing
        Me.ButCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.ButCancel, "ButCancel")
        Me.ButCancel.BackgroundImage = Nothing
        Me.ButCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButCancel.Font = Nothing
        Me.ButCancel.Name = "ButCancel"
        '
        'radEngravedRaised
        '
        Me.radEngravedRaised.AccessibleDescription = Nothing
        Me.radEngravedRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.radEngravedRaised, "radEngravedRaised")
        Me.radEngravedRaised.BackgroundImage = Nothing
        Me.radEngravedRaised.Font = Nothing
        Me.radEngravedRaised.Name = "radEngravedRaised"
        '
        'Label28
        '
        Me.Label28.AccessibleDescription = Nothing
        Me.Label28.AccessibleName = Nothing
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Font = Nothing
        Me.Label28.Name = "Label28"
        '
        'Label32
        '
        Me.Label32.AccessibleDescription = Nothing
        Me.Label32.AccessibleName = Nothing
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.Font = Nothing
        Me.Label32.Name = "Label32"
        '
        'Label31
        '
        Me.Label31.AccessibleDescription = Nothing
        Me.Label31.AccessibleName = Nothing
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.Font = Nothing
        Me.Label31.Name = "Label31"
        '
        'radNoneRaised
        '
        Me.radNoneRaised.AccessibleDescription = Nothing
        Me.radNoneRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.radNoneRaised, "radNoneRaised")
        Me.radNoneRaised.BackgroundImage = Nothing
        Me.radNoneRaised.Font = Nothing
        Me.radNoneRaised.Name = "radNoneRaised"
        '
        'radEmbossedRaised
        '
        Me.radEmbossedRaised.AccessibleDescription = Nothing
        Me.radEmbossedRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.radEmbossedRaised, "radEmbossedRaised")
        Me.radEmbossedRaised.BackgroundImage = Nothing
        Me.radEmbossedRaised.Font = Nothing
        Me.radEmbossedRaised.Name = "radEmbossedRaised"
        '
        'LmTextPosRaised
        '
        Me.LmTextPosRaised.AccessibleDescription = Nothing
        Me.LmTextPosRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.LmTextPosRaised, "LmTextPosRaised")
        Me.LmTextPosRaised.BackgroundImage = Nothing
        Me.LmTextPosRaised.Font = Nothing
        Me.LmTextPosRaised.Name = "LmTextPosRaised"
        Me.LmTextPosRaised.Position = LMUtilRes11.TextPostype.TPL_TOP
        '
        'RaisedPanTxtRaisedSetting
        '
        Me.RaisedPanTxtRaisedSetting.AccessibleDescription = Nothing
        Me.RaisedPanTxtRaisedSetting.AccessibleName = Nothing
        resources.ApplyResources(Me.RaisedPanTxtRaisedSetting, "RaisedPanTxtRaisedSetting")
        Me.RaisedPanTxtRaisedSetting.BackgroundImage = Nothing
        Me.RaisedPanTxtRaisedSetting.Controls.Add(Me.RaisedPanTxtOverText)
        Me.RaisedPanTxtRaisedSetting.Controls.Add(Me.ButLabelRaisedFont)
        Me.RaisedPanTxtRaisedSetting.Controls.Add(Me.PanelBackPreviewRaised)
        Me.RaisedPanTxtRaisedSetting.Controls.Add(Me.LabelPreview)
        Me.RaisedPanTxtRaisedSetting.Controls.Add(Me.LmTextPosRaised)
        Me.RaisedPanTxtRaisedSetting.Controls.Add(Me.radEmbossedRaised)
        Me.RaisedPanTxtRaisedSetting.Controls.Add(Me.radNoneRaised)
        Me.RaisedPanTxtRaisedSetting.Controls.Add(Me.Label31)
        Me.RaisedPanTxtRaisedSetting.Controls.Add(Me.radEngravedRaised)
        Me.RaisedPanTxtRaisedSetting.Controls.Add(Me.Label28)
        Me.RaisedPanTxtRaisedSetting.Controls.Add(Me.Label32)
        Me.RaisedPanTxtRaisedSetting.Font = Nothing
        Me.RaisedPanTxtRaisedSetting.Name = "RaisedPanTxtRaisedSetting"
        '
        'RaisedPanTxtOverText
        '
        Me.RaisedPanTxtOverText.AccessibleDescription = Nothing
        Me.RaisedPanTxtOverText.AccessibleName = Nothing
        resources.ApplyResources(Me.RaisedPanTxtOverText, "RaisedPanTxtOverText")
        Me.RaisedPanTxtOverText.BackgroundImage = Nothing
        Me.RaisedPanTxtOverText.Controls.Add(Me.txtRaised)
        Me.RaisedPanTxtOverText.Controls.Add(Me.Label17)
        Me.RaisedPanTxtOverText.Font = Nothing
        Me.RaisedPanTxtOverText.Name = "RaisedPanTxtOverText"
        '
        'txtRaised
        '
        Me.txtRaised.AccessibleDescription = Nothing
        Me.txtRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.txtRaised, "txtRaised")
        Me.txtRaised.BackgroundImage = Nothing
        Me.txtRaised.Font = Nothing
        Me.txtRaised.Name = "txtRaised"
        '
        'Label17
        '
        Me.Label17.AccessibleDescription = Nothing
        Me.Label17.AccessibleName = Nothing
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Font = Nothing
        Me.Label17.Name = "Label17"
        '
        'ButLabelRaisedFont
        '
        Me.ButLabelRaisedFont.AccessibleDescription = Nothing
        Me.ButLabelRaisedFont.AccessibleName = Nothing
        resources.ApplyResources(Me.ButLabelRaisedFont, "ButLabelRaisedFont")
        Me.ButLabelRaisedFont.BackgroundImage = Nothing
        Me.ButLabelRaisedFont.Font = Nothing
        Me.ButLabelRaisedFont.ForeColor = System.Drawing.SystemColors.Control
        Me.ButLabelRaisedFont.ImageList = Me.ImageUtilList
        Me.ButLabelRaisedFont.Name = "ButLabelRaisedFont"
        '
        'ImageUtilList
        '
        Me.ImageUtilList.ImageStream = CType(resources.GetObject("ImageUtilList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageUtilList.TransparentColor = System.Drawing.Color.Fuchsia
        Me.ImageUtilList.Images.SetKeyName(0, "")
        Me.ImageUtilList.Images.SetKeyName(1, "")
        Me.ImageUtilList.Images.SetKeyName(2, "")
        Me.ImageUtilList.Images.SetKeyName(3, "")
        Me.ImageUtilList.Images.SetKeyName(4, "")
        Me.ImageUtilList.Images.SetKeyName(5, "")
        '
        'PanelBackPreviewRaised
        '
        Me.PanelBackPreviewRaised.AccessibleDescription = Nothing
        Me.PanelBackPreviewRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBackPreviewRaised, "PanelBackPreviewRaised")
        Me.PanelBackPreviewRaised.BackgroundImage = Nothing
        Me.PanelBackPreviewRaised.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBackPreviewRaised.Controls.Add(Me.PanelPreviewRaised)
        Me.PanelBackPreviewRaised.Font = Nothing
        Me.PanelBackPreviewRaised.Name = "PanelBackPreviewRaised"
        '
        'PanelPreviewRaised
        '
        Me.PanelPreviewRaised.AccessibleDescription = Nothing
        Me.PanelPreviewRaised.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPreviewRaised, "PanelPreviewRaised")
        Me.PanelPreviewRaised.BackgroundImage = Nothing
        Me.PanelPreviewRaised.Font = Nothing
        Me.PanelPreviewRaised.Name = "PanelPreviewRaised"
        '
        'LabelPreview
        '
        Me.LabelPreview.AccessibleDescription = Nothing
        Me.LabelPreview.AccessibleName = Nothing
        resources.ApplyResources(Me.LabelPreview, "LabelPreview")
        Me.LabelPreview.Font = Nothing
        Me.LabelPreview.Name = "LabelPreview"
        '
        'PressPanTxtRaisedSetting
        '
        Me.PressPanTxtRaisedSetting.AccessibleDescription = Nothing
        Me.PressPanTxtRaisedSetting.AccessibleName = Nothing
        resources.ApplyResources(Me.PressPanTxtRaisedSetting, "PressPanTxtRaisedSetting")
        Me.PressPanTxtRaisedSetting.BackgroundImage = Nothing
        Me.PressPanTxtRaisedSetting.Controls.Add(Me.ButLabelPressedFont)
        Me.PressPanTxtRaisedSetting.Controls.Add(Me.LmTextPosPressed)
        Me.PressPanTxtRaisedSetting.Controls.Add(Me.radEmbossedPressed)
        Me.PressPanTxtRaisedSetting.Controls.Add(Me.radNonePressed)
        Me.PressPanTxtRaisedSetting.Controls.Add(Me.Label1)
        Me.PressPanTxtRaisedSetting.Controls.Add(Me.radEngravedPressed)
        Me.PressPanTxtRaisedSetting.Controls.Add(Me.Label2)
        Me.PressPanTxtRaisedSetting.Controls.Add(Me.Label3)
        Me.PressPanTxtRaisedSetting.Font = Nothing
        Me.PressPanTxtRaisedSetting.Name = "PressPanTxtRaisedSetting"
        '
        'ButLabelPressedFont
        '
        Me.ButLabelPressedFont.AccessibleDescription = Nothing
        Me.ButLabelPressedFont.AccessibleName = Nothing
        resources.ApplyResources(Me.ButLabelPressedFont, "ButLabelPressedFont")
        Me.ButLabelPressedFont.BackgroundImage = Nothing
        Me.ButLabelPressedFont.Font = Nothing
        Me.ButLabelPressedFont.ForeColor = System.Drawing.SystemColors.Control
        Me.ButLabelPressedFont.ImageList = Me.ImageUtilList
        Me.ButLabelPressedFont.Name = "ButLabelPressedFont"
        '
        'LmTextPosPressed
        '
        Me.LmTextPosPressed.AccessibleDescription = Nothing
        Me.LmTextPosPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.LmTextPosPressed, "LmTextPosPressed")
        Me.LmTextPosPressed.BackgroundImage = Nothing
        Me.LmTextPosPressed.Font = Nothing
        Me.LmTextPosPressed.Name = "LmTextPosPressed"
        Me.LmTextPosPressed.Position = LMUtilRes11.TextPostype.TPL_TOP
        '
        'radEmbossedPressed
        '
        Me.radEmbossedPressed.AccessibleDescription = Nothing
        Me.radEmbossedPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.radEmbossedPressed, "radEmbossedPressed")
        Me.radEmbossedPressed.BackgroundImage = Nothing
        Me.radEmbossedPressed.Font = Nothing
        Me.radEmbossedPressed.Name = "radEmbossedPressed"
        '
        'radNonePressed
        '
        Me.radNonePressed.AccessibleDescription = Nothing
        Me.radNonePressed.AccessibleName = Nothing
        resources.ApplyResources(Me.radNonePressed, "radNonePressed")
        Me.radNonePressed.BackgroundImage = Nothing
        Me.radNonePressed.Font = Nothing
        Me.radNonePressed.Name = "radNonePressed"
        '
        'Label1
        '
        Me.Label1.AccessibleDescription = Nothing
        Me.Label1.AccessibleName = Nothing
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Font = Nothing
        Me.Label1.Name = "Label1"
        '
        'radEngravedPressed
        '
        Me.radEngravedPressed.AccessibleDescription = Nothing
        Me.radEngravedPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.radEngravedPressed, "radEngravedPressed")
        Me.radEngravedPressed.BackgroundImage = Nothing
        Me.radEngravedPressed.Font = Nothing
        Me.radEngravedPressed.Name = "radEngravedPressed"
        '
        'Label2
        '
        Me.Label2.AccessibleDescription = Nothing
        Me.Label2.AccessibleName = Nothing
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Font = Nothing
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        Me.Label3.AccessibleDescription = Nothing
        Me.Label3.AccessibleName = Nothing
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Font = Nothing
        Me.Label3.Name = "Label3"
        '
        'PressCheckUseRaisedText
        '
        Me.PressCheckUseRaisedText.AccessibleDescription = Nothing
        Me.PressCheckUseRaisedText.AccessibleName = Nothing
        resources.ApplyResources(Me.PressCheckUseRaisedText, "PressCheckUseRaisedText")
        Me.PressCheckUseRaisedText.BackgroundImage = Nothing
        Me.PressCheckUseRaisedText.Font = Nothing
        Me.PressCheckUseRaisedText.Name = "PressCheckUseRaisedText"
        '
        'PressPanTxtRaisedText
        '
        Me.PressPanTxtRaisedText.AccessibleDescription = Nothing
        Me.PressPanTxtRaisedText.AccessibleName = Nothing
        resources.ApplyResources(Me.PressPanTxtRaisedText, "PressPanTxtRaisedText")
        Me.PressPanTxtRaisedText.BackgroundImage = Nothing
        Me.PressPanTxtRaisedText.Controls.Add(Me.txtPressed)
        Me.PressPanTxtRaisedText.Controls.Add(Me.Label30)
        Me.PressPanTxtRaisedText.Font = Nothing
        Me.PressPanTxtRaisedText.Name = "PressPanTxtRaisedText"
        '
        'txtPressed
        '
        Me.txtPressed.AccessibleDescription = Nothing
        Me.txtPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.txtPressed, "txtPressed")
        Me.txtPressed.BackgroundImage = Nothing
        Me.txtPressed.Font = Nothing
        Me.txtPressed.Name = "txtPressed"
        '
        'Label30
        '
        Me.Label30.AccessibleDescription = Nothing
        Me.Label30.AccessibleName = Nothing
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Font = Nothing
        Me.Label30.Name = "Label30"
        '
        'PressCheckUseRaisedTextSettings
        '
        Me.PressCheckUseRaisedTextSettings.AccessibleDescription = Nothing
        Me.PressCheckUseRaisedTextSettings.AccessibleName = Nothing
        resources.ApplyResources(Me.PressCheckUseRaisedTextSettings, "PressCheckUseRaisedTextSettings")
        Me.PressCheckUseRaisedTextSettings.BackgroundImage = Nothing
        Me.PressCheckUseRaisedTextSettings.Font = Nothing
        Me.PressCheckUseRaisedTextSettings.Name = "PressCheckUseRaisedTextSettings"
        '
        'PanelBackPreviewPressed
        '
        Me.PanelBackPreviewPressed.AccessibleDescription = Nothing
        Me.PanelBackPreviewPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBackPreviewPressed, "PanelBackPreviewPressed")
        Me.PanelBackPreviewPressed.BackgroundImage = Nothing
        Me.PanelBackPreviewPressed.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBackPreviewPressed.Controls.Add(Me.PanelPreviewPressed)
        Me.PanelBackPreviewPressed.Font = Nothing
        Me.PanelBackPreviewPressed.Name = "PanelBackPreviewPressed"
        '
        'PanelPreviewPressed
        '
        Me.PanelPreviewPressed.AccessibleDescription = Nothing
        Me.PanelPreviewPressed.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPreviewPressed, "PanelPreviewPressed")
        Me.PanelPreviewPressed.BackgroundImage = Nothing
        Me.PanelPreviewPressed.Font = Nothing
        Me.PanelPreviewPressed.Name = "PanelPreviewPressed"
        '
        'Label11
        '
        Me.Label11.AccessibleDescription = Nothing
        Me.Label11.AccessibleName = Nothing
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Font = Nothing
        Me.Label11.Name = "Label11"
        '
        'OverPanTxtRaisedSetting
        '
        Me.OverPanTxtRaisedSetting.AccessibleDescription = Nothing
        Me.OverPanTxtRaisedSetting.AccessibleName = Nothing
        resources.ApplyResources(Me.OverPanTxtRaisedSetting, "OverPanTxtRaisedSetting")
        Me.OverPanTxtRaisedSetting.BackgroundImage = Nothing
        Me.OverPanTxtRaisedSetting.Controls.Add(Me.ButLabelOverFont)
        Me.OverPanTxtRaisedSetting.Controls.Add(Me.LmTextPosOver)
        Me.OverPanTxtRaisedSetting.Controls.Add(Me.radEmbossedOver)
        Me.OverPanTxtRaisedSetting.Controls.Add(Me.Label4)
        Me.OverPanTxtRaisedSetting.Controls.Add(Me.Label5)
        Me.OverPanTxtRaisedSetting.Controls.Add(Me.Label6)
        Me.OverPanTxtRaisedSetting.Controls.Add(Me.radEngravedOver)
        Me.OverPanTxtRaisedSetting.Controls.Add(Me.radNoneOver)
        Me.OverPanTxtRaisedSetting.Font = Nothing
        Me.OverPanTxtRaisedSetting.Name = "OverPanTxtRaisedSetting"
        '
        'ButLabelOverFont
        '
        Me.ButLabelOverFont.AccessibleDescription = Nothing
        Me.ButLabelOverFont.AccessibleName = Nothing
        resources.ApplyResources(Me.ButLabelOverFont, "ButLabelOverFont")
        Me.ButLabelOverFont.BackgroundImage = Nothing
        Me.ButLabelOverFont.Font = Nothing
        Me.ButLabelOverFont.ForeColor = System.Drawing.SystemColors.Control
        Me.ButLabelOverFont.ImageList = Me.ImageUtilList
        Me.ButLabelOverFont.Name = "ButLabelOverFont"
        '
        'LmTextPosOver
        '
        Me.LmTextPosOver.AccessibleDescription = Nothing
        Me.LmTextPosOver.AccessibleName = Nothing
        resources.ApplyResources(Me.LmTextPosOver, "LmTextPosOver")
        Me.LmTextPosOver.BackgroundImage = Nothing
        Me.LmTextPosOver.Font = Nothing
        Me.LmTextPosOver.Name = "LmTextPosOver"
        Me.LmTextPosOver.Position = LMUtilRes11.TextPostype.TPL_TOP
        '
        'radEmbossedOver
        '
        Me.radEmbossedOver.AccessibleDescription = Nothing
        Me.radEmbossedOver.AccessibleName = Nothing
        resources.ApplyResources(Me.radEmbossedOver, "radEmbossedOver")
        Me.radEmbossedOver.BackgroundImage = Nothing
        Me.radEmbossedOver.Font = Nothing
        Me.radEmbossedOver.Name = "radEmbossedOver"
        '
        'Label4
        '
        Me.Label4.AccessibleDescription = Nothing
        Me.Label4.AccessibleName = Nothing
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Font = Nothing
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        Me.Label5.AccessibleDescription = Nothing
        Me.Label5.AccessibleName = Nothing
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Font = Nothing
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        Me.Label6.AccessibleDescription = Nothing
        Me.Label6.AccessibleName = Nothing
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Font = Nothing
        Me.Label6.Name = "Label6"
        '
        'radEngravedOver
        '
        Me.radEngravedOver.AccessibleDescription = Nothing
        Me.radEngravedOver.AccessibleName = Nothing
        resources.ApplyResources(Me.radEngravedOver, "radEngravedOver")
        Me.radEngravedOver.BackgroundImage = Nothing
        Me.radEngravedOver.Font = Nothing
        Me.radEngravedOver.Name = "radEngravedOver"
        '
        'radNoneOver
        '
        Me.radNoneOver.AccessibleDescription = Nothing
        Me.radNoneOver.AccessibleName = Nothing
        resources.ApplyResources(Me.radNoneOver, "radNoneOver")
        Me.radNoneOver.BackgroundImage = Nothing
        Me.radNoneOver.Font = Nothing
        Me.radNoneOver.Name = "radNoneOver"
        '
        'OverPanTxtRaisedText
        '
        Me.OverPanTxtRaisedText.AccessibleDescription = Nothing
        Me.OverPanTxtRaisedText.AccessibleName = Nothing
        resources.ApplyResources(Me.OverPanTxtRaisedText, "OverPanTxtRaisedText")
        Me.OverPanTxtRaisedText.BackgroundImage = Nothing
        Me.OverPanTxtRaisedText.Controls.Add(Me.txtOver)
        Me.OverPanTxtRaisedText.Controls.Add(Me.Label16)
        Me.OverPanTxtRaisedText.Font = Nothing
        Me.OverPanTxtRaisedText.Name = "OverPanTxtRaisedText"
        '
        'txtOver
        '
        Me.txtOver.AccessibleDescription = Nothing
        Me.txtOver.AccessibleName = Nothing
        resources.ApplyResources(Me.txtOver, "txtOver")
        Me.txtOver.BackgroundImage = Nothing
        Me.txtOver.Font = Nothing
        Me.txtOver.Name = "txtOver"
        '
        'Label16
        '
        Me.Label16.AccessibleDescription = Nothing
        Me.Label16.AccessibleName = Nothing
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Font = Nothing
        Me.Label16.Name = "Label16"
        '
        'OverCheckUseRaisedText
        '
        Me.OverCheckUseRaisedText.AccessibleDescription = Nothing
        Me.OverCheckUseRaisedText.AccessibleName = Nothing
        resources.ApplyResources(Me.OverCheckUseRaisedText, "OverCheckUseRaisedText")
        Me.OverCheckUseRaisedText.BackgroundImage = Nothing
        Me.OverCheckUseRaisedText.Font = Nothing
        Me.OverCheckUseRaisedText.Name = "OverCheckUseRaisedText"
        '
        'OverCheckUseRaisedTextSettings
        '
        Me.OverCheckUseRaisedTextSettings.AccessibleDescription = Nothing
        Me.OverCheckUseRaisedTextSettings.AccessibleName = Nothing
        resources.ApplyResources(Me.OverCheckUseRaisedTextSettings, "OverCheckUseRaisedTextSettings")
        Me.OverCheckUseRaisedTextSettings.BackgroundImage = Nothing
        Me.OverCheckUseRaisedTextSettings.Font = Nothing
        Me.OverCheckUseRaisedTextSettings.Name = "OverCheckUseRaisedTextSettings"
        '
        'PanelBackPreviewOver
        '
        Me.PanelBackPreviewOver.AccessibleDescription = Nothing
        Me.PanelBackPreviewOver.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelBackPreviewOver, "PanelBackPreviewOver")
        Me.PanelBackPreviewOver.BackgroundImage = Nothing
        Me.PanelBackPreviewOver.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelBackPreviewOver.Controls.Add(Me.PanelPreviewOver)
        Me.PanelBackPreviewOver.Font = Nothing
        Me.PanelBackPreviewOver.Name = "PanelBackPreviewOver"
        '
        'PanelPreviewOver
        '
        Me.PanelPreviewOver.AccessibleDescription = Nothing
        Me.PanelPreviewOver.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelPreviewOver, "PanelPreviewOver")
        Me.PanelPreviewOver.BackgroundImage = Nothing
        Me.PanelPreviewOver.Font = Nothing
        Me.PanelPreviewOver.Name = "PanelPreviewOver"
        '
        'Label13
        '
        Me.Label13.AccessibleDescription = Nothing
        Me.Label13.AccessibleName = Nothing
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Font = Nothing
        Me.Label13.Name = "Label13"
        '
        'txtTopOver
        '
        Me.txtTopOver.AccessibleDescription = Nothing
        Me.txtTopOver.AccessibleName = Nothing
        resources.ApplyResources(Me.txtTopOver, "txtTopOver")
        Me.txtTopOver.BackgroundImage = Nothing
        Me.txtTopOver.Font = Nothing
        Me.txtTopOver.Name = "txtTopOver"
        '
        'txtLeftOver
        '
        Me.txtLeftOver.AccessibleDescription = Nothing
        Me.txtLeftOver.AccessibleName = Nothing
        resources.ApplyResources(Me.txtLeftOver, "txtLeftOver")
        Me.txtLeftOver.BackgroundImage = Nothing
        Me.txtLeftOver.Font = Nothing
        Me.txtLeftOver.Name = "txtLeftOver"
        '
        'Label8
        '
        Me.Label8.AccessibleDescription = Nothing
        Me.Label8.AccessibleName = Nothing
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Font = Nothing
        Me.Label8.Name = "Label8"
        '
        'Label7
        '
        Me.Label7.AccessibleDescription = Nothing
        Me.Label7.AccessibleName = Nothing
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Font = Nothing
        Me.Label7.Name = "Label7"
        '
        'Label9
        '
        Me.Label9.AccessibleDescription = Nothing
        Me.Label9.AccessibleName = Nothing
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Font = Nothing
        Me.Label9.Name = "Label9"
        '
        'Button3
        '
        Me.Button3.AccessibleDescription = Nothing
        Me.Button3.AccessibleName = Nothing
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.BackgroundImage = Nothing
        Me.Button3.Font = Nothing
        Me.Button3.ForeColor = System.Drawing.SystemColors.Control
        Me.Button3.Name = "Button3"
        '
        'Label10
        '
        Me.Label10.AccessibleDescription = Nothing
        Me.Label10.AccessibleName = Nothing
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Font = Nothing
        Me.Label10.Name = "Label10"
        '
        'Label12
        '
        Me.Label12.AccessibleDescription = Nothing
        Me.Label12.AccessibleName = Nothing
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Font = Nothing
        Me.Label12.Name = "Label12"
        '
        'Label14
        '
        Me.Label14.AccessibleDescription = Nothing
        Me.Label14.AccessibleName = Nothing
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Font = Nothing
        Me.Label14.Name = "Label14"
        '
        'LmShadowLine6
        '
        Me.LmShadowLine6.AccessibleDescription = Nothing
        Me.LmShadowLine6.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine6, "LmShadowLine6")
        Me.LmShadowLine6.BackgroundImage = Nothing
        Me.LmShadowLine6.Font = Nothing
        Me.LmShadowLine6.Name = "LmShadowLine6"
        '
        'LmShadowLine1
        '
        Me.LmShadowLine1.AccessibleDescription = Nothing
        Me.LmShadowLine1.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine1, "LmShadowLine1")
        Me.LmShadowLine1.BackgroundImage = Nothing
        Me.LmShadowLine1.Font = Nothing
        Me.LmShadowLine1.Name = "LmShadowLine1"
        '
        'LmShadowLine2
        '
        Me.LmShadowLine2.AccessibleDescription = Nothing
        Me.LmShadowLine2.AccessibleName = Nothing
        resources.ApplyResources(Me.LmShadowLine2, "LmShadowLine2")
        Me.LmShadowLine2.BackgroundImage = Nothing
        Me.LmShadowLine2.Font = Nothing
        Me.LmShadowLine2.Name = "LmShadowLine2"
        '
        'PanelOver
        '
        Me.PanelOver.AccessibleDescription = Nothing
        Me.PanelOver.AccessibleName = Nothing
        resources.ApplyResources(Me.PanelOver, "PanelOver")
        Me.PanelOver.BackgroundImage = Nothing
        Me.PanelOver.Controls.Add(Me.txtLeftOver)
        Me.PanelOver.Controls.Add(Me.Label7)
        Me.PanelOver.Controls.Add(Me.txtTopOver)
        Me.PanelOver.Controls.Add(Me.Label14)
        Me.PanelOver.Controls.Add(Me.OverPanTxtRaisedText)
        Me.PanelOver.Controls.Add(Me.OverPanTxtRaisedSetting)
        Me.PanelOver.Controls.Add(Me.LmShadowLine2)
        Me.PanelOver.Controls.Add(Me.OverCheckUseRaisedText)
        Me.PanelOver.Controls.Add(Me.Label9)
        Me.PanelOver.Controls.Add(Me.OverCheckUseRaisedTextSettings)
        Me.PanelOver.Controls.Add(Me.Label8)
        Me.PanelOver.Controls.Add(Me.PanelBackPreviewOver)
        Me.PanelOver.Controls.Add(Me.Button3)
        Me.PanelOver.Controls.Add(Me.Label13)
        Me.PanelOver.Font = Nothing
        Me.PanelOver.Name = "PanelOver"
        '
        'FormLabelProp
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.txtLeftPressed)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.txtTopPressed)
        Me.Controls.Add(Me.PanelOver)
        Me.Controls.Add(Me.PressPanTxtRaisedSetting)
        Me.Controls.Add(Me.PanelBackPreviewPressed)
        Me.Controls.Add(Me.PressCheckUseRaisedText)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.PressPanTxtRaisedText)
        Me.Controls.Add(Me.PressCheckUseRaisedTextSettings)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.LmShadowLine1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.LmShadowLine6)
        Me.Controls.Add(Me.ButOk)
        Me.Controls.Add(Me.ButCancel)
        Me.Controls.Add(Me.RaisedPanTxtRaisedSetting)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = Nothing
        Me.Name = "FormLabelProp"
        Me.RaisedPanTxtRaisedSetting.ResumeLayout(False)
        Me.RaisedPanTxtRaisedSetting.PerformLayout()
        Me.RaisedPanTxtOverText.ResumeLayout(False)
        Me.RaisedPanTxtOverText.PerformLayout()
        Me.PanelBackPreviewRaised.ResumeLayout(False)
        Me.PressPanTxtRaisedSetting.ResumeLayout(False)
        Me.PressPanTxtRaisedSetting.PerformLayout()
        Me.PressPanTxtRaisedText.ResumeLayout(False)
        Me.PressPanTxtRaisedText.PerformLayout()
        Me.PanelBackPreviewPressed.ResumeLayout(False)
        Me.OverPanTxtRaisedSetting.ResumeLayout(False)
        Me.OverPanTxtRaisedSetting.PerformLayout()
        Me.OverPanTxtRaisedText.ResumeLayout(False)
        Me.OverPanTxtRaisedText.PerformLayout()
        Me.PanelBackPreviewOver.ResumeLayout(False)
        Me.PanelOver.ResumeLayout(False)
        Me.PanelOver.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtTopPressed As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtLeftPressed As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents ButOk As System.Windows.Forms.Button
    Friend WithEvents ButCancel As System.Windows.Forms.Button
    Friend WithEvents radEngravedRaised As System.Windows.Forms.RadioButton
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents radNoneRaised As System.Windows.Forms.RadioButton
    Friend WithEvents radEmbossedRaised As System.Windows.Forms.RadioButton
    Friend WithEvents LmTextPosRaised As LMUtilRes11.LMTextPos
    Friend WithEvents RaisedPanTxtRaisedSetting As System.Windows.Forms.Panel
    Friend WithEvents ImageUtilList As System.Windows.Forms.ImageList
    Friend WithEvents ButLabelRaisedFont As System.Windows.Forms.Button
    Friend WithEvents PressPanTxtRaisedSetting As System.Windows.Forms.Panel
    Friend WithEvents ButLabelPressedFont As System.Windows.Forms.Button
    Friend WithEvents LmTextPosPressed As LMUtilRes11.LMTextPos
    Friend WithEvents radEmbossedPressed As System.Windows.Forms.RadioButton
    Friend WithEvents radNonePressed As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents radEngravedPressed As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents OverPanTxtRaisedSetting As System.Windows.Forms.Panel
    Friend WithEvents ButLabelOverFont As System.Windows.Forms.Button
    Friend WithEvents LmTextPosOver As LMUtilRes11.LMTextPos
    Friend WithEvents radEmbossedOver As System.Windows.Forms.RadioButton
    Friend WithEvents radNoneOver As System.Windows.Forms.RadioButton
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents radEngravedOver As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLeftOver As System.Windows.Forms.TextBox
    Friend WithEvents txtTopOver As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PanelBackPreviewRaised As System.Windows.Forms.Panel
    Friend WithEvents PanelPreviewRaised As System.Windows.Forms.Panel
    Friend WithEvents LabelPreview As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PanelBackPreviewPressed As System.Windows.Forms.Panel
    Friend WithEvents PanelPreviewPressed As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PanelBackPreviewOver As System.Windows.Forms.Panel
    Friend WithEvents PanelPreviewOver As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents LmShadowLine6 As LMUtilRes11.LMShadowLine
    Friend WithEvents LmShadowLine1 As LMUtilRes11.LMShadowLine
    Friend WithEvents LmShadowLine2 As LMUtilRes11.LMShadowLine
    Friend WithEvents txtRaised As System.Windows.Forms.TextBox
    Friend WithEvents PressCheckUseRaisedText As System.Windows.Forms.CheckBox
    Friend WithEvents PressPanTxtRaisedText As System.Windows.Forms.Panel
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtPressed As System.Windows.Forms.TextBox
    Friend WithEvents PressCheckUseRaisedTextSettings As System.Windows.Forms.CheckBox
    Friend WithEvents OverPanTxtRaisedText As System.Windows.Forms.Panel
    Friend WithEvents txtOver As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents OverCheckUseRaisedText As System.Windows.Forms.CheckBox
    Friend WithEvents OverCheckUseRaisedTextSettings As System.Windows.Forms.CheckBox
    Friend WithEvents RaisedPanTxtOverText As System.Windows.Forms.Panel
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents PanelOver As System.Windows.Forms.Panel
End Class
