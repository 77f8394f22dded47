' Provides the editing page for one button object, covering the invisible, 2D, 3D and bitmap
' styles, where bitmap splits into a plain image, a standard design and a picto design. The
' constructor copies the button's three state images and masks into a library picker. Init then
' fills the controls, lays out the panels, sizes the previews and sets m_blnInitDone. After that,
' every handler saves an undo snapshot, changes m_button and calls UpdatePreview. UpdatePreview
' writes the picker's choice back through ButOk_Click, tells the kernel, and repaints.
' CanRegenerate is a shared flag: palette Begin/End events use it to hold back regeneration while
' the colour combos change.
Imports System.ComponentModel
Imports System.IO
Imports LMHypKernelWrp11
Imports LMWebCreatorKernelRes11
Imports LMWebCreatorKernelRes11.VBHelpers
Imports KernelManageObject
Imports LMWebCreatorButtonLibRes11
Imports LMWebCreatorCommon.Context.Pages

''' <summary>
''' The page is built in two steps: the constructor wires the button, the wrapper and the kernel,
''' and Init fills and enables it. Until Init ends, m_blnInitDone is False and almost every change
''' handler returns at once, so filling the controls records no undo steps and does not change the
''' button.
''' </summary>
Public Class TabButton
    Inherits UserControl

    'la classe ne peut etre utilise unillieu CLMObject l'obet qui gere le bouton
    Public Sub New(ByVal objmanage As OBJBut, ByVal obj As CLMObject)
        ' objmanage is the button model that this page edits, and obj is the kernel object
        ' wrapping it; both are used before any control exists.
        MyBase.New()

        Me.m_button = objmanage
        Me.m_objwrp = obj
        ' GetKernel fills m_kernel by reference, so it must run before the language query below
        ' and before UcLibButton1.Init, which both use the kernel.
        Me.m_objwrp.GetKernel(Me.m_kernel)
        Me.m_kernel.GetAppliactionLanguage(lang)
        ' The application language is expected as language-region. For example, "fr-FR" gives lang
        ' "fr" and slang "FR". Button1_Click joins the two parts again with a hyphen, and the font
        ' chooser gets them as separate values.
        Dim tab() As String = lang.Split("-"c)
        Me.lang = tab(0)
        Me.slang = tab(1)

        'This call is required by the Control Tab ne pas dessiner d'image ici
        InitializeComponent()

        'determine l'endroit ou se charger les image de la palettes
        Dim fileinfo As FileInfo = New FileInfo(System.Windows.Forms.Application.ExecutablePath)
        ' The directory holding the running executable, with a trailing backslash, is where the
        ' library picker looks for its palette images.
        Dim dirStartup As String = fileinfo.Directory.FullName & "\"

        ' The picker must receive the kernel and the folder before SetLibBouton gives it a button
        ' to show.
        Me.UcLibButton1.Init(Me.m_kernel, dirStartup)

        'Sauvegarde l'information de la librairie de bouton
        'et reinitialise les composant avec les bonnes valeurs
        Dim lb As LibButton = New LibButton
        ' The LibButton is a snapshot of the button's current raised, pressed and over sources, so
        ' the picker opens with the current design selected. Each state's mask list is read from
        ' the button's zero-based arrays and appended in order.
        lb.Description = ""
        lb.Raise = New SrcMask
        lb.Raise.Filename = Me.m_button.m_srcfilenameUp
        Dim Max0, i As Integer
        ' A state with no masks gives Max0 = 0, so the loop does not run and that SrcMask keeps
        ' only its file name.
        Max0 = Me.m_button.m_masksUp.Count
        For i = 0 To Max0 - 1
            Dim mask As Mask = New Mask
            mask.Filename = Me.m_button.m_masksUp(i).filename
            ' Masks carry their colour by name only; ButOk_Click writes the same name back into
            ' maskcolor.name.
            mask.Color = Me.m_button.m_masksUp(i).maskcolor.name
            lb.Raise.Masks.Add(mask)
        Next

        lb.Press = New SrcMask
        lb.Press.Filename = Me.m_button.m_srcfilenameDn
        Max0 = Me.m_button.m_masksDn.Count
        For i = 0 To Max0 - 1
            Dim mask As Mask = New Mask
            mask.Filename = Me.m_button.m_masksDn(i).filename
            mask.Color = Me.m_button.m_masksDn(i).maskcolor.name
            lb.Press.Masks.Add(mask)
        Next


        lb.Over = New SrcMask
        lb.Over.Filename = Me.m_button.m_srcfilenameOver
        Max0 = Me.m_button.m_masksOver.Count
        For i = 0 To Max0 - 1
            Dim mask As Mask = New Mask
            mask.Filename = Me.m_button.m_masksOver(i).filename
            mask.Color = Me.m_button.m_masksOver(i).maskcolor.name
            lb.Over.Masks.Add(mask)
        Next

        ' From here on the picker owns this selection. ButOk_Click reads it back with GetLibBouton
        ' and converts it into the button's arrays again.
        Me.UcLibButton1.SetLibBouton(lb)

        ' The sub-style of a bitmap button comes from the raised source file name: "01_*.src"
        ' gives a standard design, "02_*.src" a picto design, and anything else a plain image. An
        ' empty name, or an exception from FileInfo, leaves the default BUT_SUBBITMAP.
        If Me.m_button.m_style = BUT_BITMAP Then
            Dim lfn As String = Me.m_button.m_srcfilenameUp
            Try
                If (lfn.Length > 0) Then
                    Dim file As FileInfo = New FileInfo(lfn)
                    'gestion des bouton board
                    If (file.Name.StartsWith("01_") And file.Name.EndsWith(".src")) Then
                        ' The design sub-styles make FillButtonTab tick radDesign and make
                        ' SetupPanel show PanelBITMAPDESIGN instead of PanelBitmap.
                        Me.m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGN
                    ElseIf (file.Name.StartsWith("02_") And file.Name.EndsWith(".src")) Then
                        Me.m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGNPICTO
                    Else
                        Me.m_dlgBitmapSubStyle = BUT_SUBBITMAP
                    End If
                End If
            Catch
            End Try
        End If

        ' LMInitControls runs over the designer-created Controls collection, so it has to come
        ' after InitializeComponent.
        LMInitControls(Controls)

        'positionne la couleur de fond du Tab
        Me.Tab2DRaised.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Me.Tab2DRaised.ForeColor = Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        ' The pressed and over pages, in both the 2D and the bitmap tab sets, get the same system
        ' control background and window-text colours as the raised page.
        Me.Tab2DPressed.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Me.Tab2DPressed.ForeColor = Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        Me.Tab2DOver.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Me.Tab2DOver.ForeColor = Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        Me.TabBitmapRaised.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Me.TabBitmapRaised.ForeColor = Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        Me.TabBitmapPressed.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Me.TabBitmapPressed.ForeColor = Color.FromKnownColor(System.Drawing.KnownColor.WindowText)
        Me.TabBitmapOver.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
        Me.TabBitmapOver.ForeColor = Color.FromKnownColor(System.Drawing.KnownColor.WindowText)

    End Sub

#Region " Handlers 09 10 2008 "

    ''' <summary>
    ''' UndoMarkBegin and UndoMarkEnd bracket a run of picker edits on the kernel's undo stack.
    ''' Before Init finishes they are ignored, so the picker's own setup leaves no undo marks.
    ''' </summary>
    Private Sub UcLibButton1_UndoMarkBegin() Handles UcLibButton1.UndoMarkBegin
        If m_blnInitDone = False Then Exit Sub
        m_kernel.UndoPropertyMarkBegin(False)
    End Sub

    Private Sub UcLibButton1_UndoMarkEnd() Handles UcLibButton1.UndoMarkEnd
        If m_blnInitDone = False Then Exit Sub
        m_kernel.UndoPropertyMarkEnd(False)
    End Sub

    ''' <summary>
    ''' The picker raises this just before it changes the button, so the kernel stores the object's
    ''' state while it can still be restored.
    ''' </summary>
    Private Sub UcLibButton1_BeforeUpdateButton() Handles UcLibButton1.BeforeUpdateButton
        If Me.m_blnInitDone = False Then
            Exit Sub
        End If
        Me.m_kernel.PushUndoModifyObject(Me.m_objwrp, False)
    End Sub

    ''' <summary>
    ''' Picker edits go through the page's UpdatePreview. After Init this also calls ButOk_Click,
    ''' which copies the picker's new selection into m_button.
    ''' </summary>
    Private Sub UcLibButton1_UpdatePreview() Handles UcLibButton1.UpdatePreview
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Builds srcmaskdst from srcmasksrc, one file name at a time. A name containing "Value:" is
    ''' kept as it is. Any other name goes through VBHelpers.CopyFileSrcToDest with the "Buttons"
    ''' folder, and the name that call hands back in file is stored. The function returns False at
    ''' the first failed copy, leaving srcmaskdst only partly filled, and True when every file was
    ''' handled.
    ''' </summary>
    Private Function CopyFileSrcDest(ByRef srcmaskdst As SrcMask, ByVal srcmasksrc As SrcMask) As Boolean
        ' When the source or its file name is Nothing, srcmaskdst is not touched and True is
        ' returned. The callers in ButOk_Click test the file name for Nothing before calling.
        If srcmasksrc Is Nothing Then Return True

        If srcmasksrc.Filename Is Nothing Then Return True

        srcmaskdst = New SrcMask
        Dim file As String
        Dim vbh As LMWebCreatorKernelRes11.VBHelpers = New LMWebCreatorKernelRes11.VBHelpers
        ' InStr returns a 1-based position, or 0 when the text is absent, so any non-zero result
        ' means the name contains "Value:" somewhere.
        If InStr(srcmasksrc.Filename, "Value:") <> 0 Then
            file = srcmasksrc.Filename
        Else
            ' The first form in Application.OpenForms is passed as the form argument of the copy
            ' helper.
            Dim f As System.Windows.Forms.Form = System.Windows.Forms.Application.OpenForms(0)
            Dim bOk As Boolean = vbh.CopyFileSrcToDest(f, Me.m_kernel, "Buttons", srcmasksrc.Filename, file)
            If bOk = False Then Return False
        End If
        srcmaskdst.Filename = file
        Dim Max0 As Integer, i As Integer
        Max0 = srcmasksrc.Masks.Count
        ' Masks is read at positions 1 through Count, the same positions ButOk_Click reads with
        ' Item(i + 1).
        For i = 1 To Max0
            Dim m As Mask = New Mask
            If InStr(srcmasksrc.Masks(i).Filename, "Value:") <> 0 Then
                file = srcmasksrc.Masks(i).Filename
            Else
                Dim f As System.Windows.Forms.Form = System.Windows.Forms.Application.OpenForms(0)
                Dim bOk As Boolean = vbh.CopyFileSrcToDest(f, Me.m_kernel, "Buttons", srcmasksrc.Masks(i).Filename, file)
                If bOk = False Then Return False
            End If
            m.Filename = file
            m.Color = srcmasksrc.Masks(i).Color
            srcmaskdst.Masks.Add(m)
        Next
        Return True

    End Function

    ''' <summary>
    ''' Copies the picker's library selection into m_button's three states, but only when the style
    ''' is bitmap with the design or picto sub-style. For any non-bitmap style, all source names and
    ''' mask arrays are emptied. A plain image bitmap matches neither branch and keeps its files.
    ''' UpdatePreview calls this on every refresh after Init, so it runs far more often than its
    ''' name suggests.
    ''' </summary>
    Private Sub ButOk_Click()

        If Me.m_button.m_style = BUT_BITMAP And (Me.m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGN Or Me.m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGNPICTO) Then
            'BitmapDesign est la vraie variable du style bitmap
            Me.m_button.m_style = BUT_BITMAP

            Dim m As Mask
            Dim i, Max0 As Integer

            'je sauvegarde la librairie modifie 09 10 2008
            Dim lb As LibButton = Me.UcLibButton1.GetLibBouton()
            Dim lbconnect As SrcMask = Nothing

            'recupere les information de la palette actif dans les bouton
            Me.m_button.m_masksUp = New CMask() {}
            If lb.Raise.Filename Is Nothing Then
                Me.m_button.m_srcfilenameUp = ""
                'si il n'y as pas de palette jetez les masques
            Else
                If CopyFileSrcDest(lbconnect, lb.Raise) = False Then Exit Sub
                Me.m_button.m_srcfilenameUp = lbconnect.Filename
                Max0 = lbconnect.Masks.Count
                ' New CMask(Max0 - 1) {} holds Max0 entries, and with Max0 = 0 it is an empty
                ' array. With two masks, elements 0 and 1 are filled from Item(1) and Item(2).
                Me.m_button.m_masksUp = New CMask(Max0 - 1) {}
                For i = 0 To Max0 - 1
                    m = lbconnect.Masks.Item(i + 1)
                    Me.m_button.m_masksUp(i) = New CMask
                    Me.m_button.m_masksUp(i).filename = m.Filename
                    Me.m_button.m_masksUp(i).maskcolor.name = m.Color
                Next
                'need re generate car le masque sont initialise au containeur
            End If

            Me.m_button.m_masksDn = New CMask() {}
            If lb.Press.Filename Is Nothing Then
                Me.m_button.m_srcfilenameDn = ""
            Else
                ' lbconnect is reused from the raised state. CopyFileSrcDest replaces it with a
                ' new SrcMask as soon as the file name is not Nothing, so pressed masks never mix
                ' with raised ones.
                If CopyFileSrcDest(lbconnect, lb.Press) = False Then Exit Sub
                Me.m_button.m_srcfilenameDn = lbconnect.Filename
                Max0 = lbconnect.Masks.Count
                Me.m_button.m_masksDn = New CMask(Max0 - 1) {}
                For i = 0 To Max0 - 1
                    m = lbconnect.Masks.Item(i + 1)
                    Me.m_button.m_masksDn(i) = New CMask
                    Me.m_button.m_masksDn(i).filename = m.Filename
                    Me.m_button.m_masksDn(i).maskcolor.name = m.Color
                Next
            End If

            Me.m_button.m_masksOver = New CMask() {}
            ' Over is also checked for Nothing itself, which Raise and Press are not; a library
            ' entry without an over image just clears that state.
            If lb.Over Is Nothing OrElse lb.Over.Filename Is Nothing Then
                Me.m_button.m_srcfilenameOver = ""
            Else
                If CopyFileSrcDest(lbconnect, lb.Over) = False Then Exit Sub
                Me.m_button.m_srcfilenameOver = lbconnect.Filename
                Max0 = lbconnect.Masks.Count
                Me.m_button.m_masksOver = New CMask(Max0 - 1) {}
                For i = 0 To Max0 - 1
                    m = lbconnect.Masks.Item(i + 1)
                    Me.m_button.m_masksOver(i) = New CMask
                    Me.m_button.m_masksOver(i).filename = m.Filename
                    Me.m_button.m_masksOver(i).maskcolor.name = m.Color
                Next
            End If
        ElseIf Not Me.m_button.m_style = BUT_BITMAP Then
            Me.m_button.m_srcfilenameUp = ""
            Me.m_button.m_masksUp = New CMask() {}
            Me.m_button.m_srcfilenameDn = ""
            Me.m_button.m_masksDn = New CMask() {}
            Me.m_button.m_srcfilenameOver = ""
            Me.m_button.m_masksOver = New CMask() {}
        End If
    End Sub

    ''' <summary>
    ''' Shows and hides panels for the current style and sub-style, and stacks the visible ones from
    ''' PanelLocation downward: label first, then the style panel, then the toggle panel. For
    ''' example, with PanelLocation.Top = 10, a label 40 high and a 2D panel 100 high, Panel2D.Top
    ''' becomes 50 and PanelToggle.Top becomes 150. An unknown style or sub-style leaves the panels
    ''' as they were, apart from PanelToggle being shown.
    ''' </summary>
    Private Sub SetupPanel()

        ' PanelToggle is shown first so every visible style has it; only the invisible case hides
        ' it again below.
        PanelToggle.Show()
        Select Case Me.m_button.m_style
            Case BUT_INVISIBLE
                Panel2D.Hide()
                PanelBitmap.Hide()
                PanelBITMAPDESIGN.Hide()
                PanelLabel.Hide()
                PanelLabel.Enabled = False
                PanelToggle.Hide()
                PanelPreview.Hide()
                'gere le ouvrir fermer de la panel setting
                If PanelSettings.Visible = True Then PanelSettings.Hide()
            ' The 2D style is the only one that shows Panel2D, which holds the frame, background
            ' and thickness controls of each state.
            Case BUT_2D
                PanelBitmap.Hide()
                PanelBITMAPDESIGN.Hide()
                Panel2D.Show()
                PanelLabel.Show()
                PanelPreview.Show()
                PanelLabel.Left = PanelLocation.Left
                PanelLabel.Top = PanelLocation.Top
                PanelLabel.Enabled = True
                Panel2D.Left = PanelLocation.Left
                Panel2D.Top = PanelLabel.Top + PanelLabel.Height
                PanelToggle.Left = PanelLocation.Left
                PanelToggle.Top = Panel2D.Top + Panel2D.Height
                'gere le ouvrir fermer de la panel setting
                If PanelSettings.Visible = False Then PanelSettings.Show()
            ' 3D has no settings panel of its own, so the toggle panel sits directly below the
            ' label.
            Case BUT_3D
                Panel2D.Hide()
                PanelBitmap.Hide()
                PanelBITMAPDESIGN.Hide()
                PanelLabel.Show()
                PanelPreview.Show()
                PanelLabel.Left = PanelLocation.Left
                PanelLabel.Top = PanelLocation.Top
                PanelLabel.Enabled = True
                PanelToggle.Left = PanelLocation.Left
                PanelToggle.Top = PanelLabel.Top + PanelLabel.Height
                'gere le ouvrir fermer de la panel setting
                If PanelSettings.Visible = False Then PanelSettings.Show()
            Case BUT_BITMAP
                Select Case Me.m_dlgBitmapSubStyle
                    Case BUT_SUBBITMAP
                        PanelBITMAPDESIGN.Hide()
                        Panel2D.Hide()
                        PanelBitmap.Show()
                        PanelLabel.Show()
                        PanelPreview.Show()
                        PanelLabel.Left = PanelLocation.Left
                        PanelLabel.Top = PanelLocation.Top
                        PanelLabel.Enabled = True
                        PanelBitmap.Left = PanelLocation.Left
                        PanelBitmap.Top = PanelLabel.Top + PanelLabel.Height
                        PanelToggle.Left = PanelLocation.Left
                        PanelToggle.Top = PanelBitmap.Top + PanelBitmap.Height
                        'gere le ouvrir fermer de la panel setting
                        If PanelSettings.Visible = False Then PanelSettings.Show()
                    Case BUT_SUBBITMAPDESIGN
                        Panel2D.Hide()
                        PanelBitmap.Hide()
                        PanelBITMAPDESIGN.Show()
                        PanelLabel.Show()
                        PanelPreview.Show()
                        PanelLabel.Left = PanelLocation.Left
                        PanelLabel.Top = PanelLocation.Top
                        PanelLabel.Enabled = True
                        PanelBITMAPDESIGN.Left = PanelLocation.Left
                        PanelBITMAPDESIGN.Top = PanelLabel.Top + PanelLabel.Height
                        PanelToggle.Left = PanelLocation.Left
                        PanelToggle.Top = PanelBITMAPDESIGN.Top + PanelBITMAPDESIGN.Height
                        'gere le ouvrir fermer de la panel setting
                        If PanelSettings.Visible = False Then PanelSettings.Show()
                    ' The picto design uses the design layout but disables the label panel, since
                    ' a picto has no text.
                    Case BUT_SUBBITMAPDESIGNPICTO
                        Panel2D.Hide()
                        PanelBitmap.Hide()
                        PanelBITMAPDESIGN.Show()
                        PanelLabel.Show()
                        PanelPreview.Show()
                        PanelLabel.Left = PanelLocation.Left
                        PanelLabel.Top = PanelLocation.Top
                        PanelLabel.Enabled = False ' desactive: pas de texte
                        PanelBITMAPDESIGN.Left = PanelLocation.Left
                        PanelBITMAPDESIGN.Top = PanelLabel.Top + PanelLabel.Height
                        PanelToggle.Left = PanelLocation.Left
                        PanelToggle.Top = PanelBITMAPDESIGN.Top + PanelBITMAPDESIGN.Height
                        'gere le ouvrir fermer de la panel setting
                        If PanelSettings.Visible = False Then PanelSettings.Show()
                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Sets the controls from the button's own flags and colours. The CheckedChanged handlers
    ''' raised here exit early because m_blnInitDone is still False, so no undo step is recorded.
    ''' </summary>
    Private Sub InitializeControlStates()

        Me.PressCheckUseRaisedColorSettings.Checked = m_button.m_DownUse2DUpColorSetting
        ' A pressed state that reuses the raised colours gets its own 2D colour controls disabled;
        ' the over state below follows the same rule.
        Me.UC2DPressed.Enabled = Not Me.PressCheckUseRaisedColorSettings.Checked
        Me.OverCheckUseRaisedColorSettings.Checked = m_button.m_OverUse2DUpColorSetting
        Me.UC2DOver.Enabled = Not Me.OverCheckUseRaisedColorSettings.Checked

        SetupPanel()
        Me.UC2DRaised.UcLibColorComboFrame.Couleur = Me.m_button.m_ContourUp
        Me.UC2DRaised.UcLibColorComboBg.Couleur = Me.m_button.m_BackgroundUp
        Me.UC2DPressed.UcLibColorComboFrame.Couleur = Me.m_button.m_ContourDn
        Me.UC2DPressed.UcLibColorComboBg.Couleur = Me.m_button.m_BackgroundDn
        Me.UC2DOver.UcLibColorComboFrame.Couleur = Me.m_button.m_ContourOver
        Me.UC2DOver.UcLibColorComboBg.Couleur = Me.m_button.m_BackgroundOver
        ' The initial-press option only has meaning for a two-state button, which is why
        ' chkDownPos follows m_is2state here and in chk2state_CheckedChanged.
        Me.chkDownPos.Enabled = Me.m_button.m_is2state

    End Sub

#End Region

    ''' <summary>
    ''' Removing a state image: the undo snapshot comes first, so undo brings the old file back.
    ''' Then the text box and the model are cleared, and the mask combos and the preview are
    ''' refreshed.
    ''' </summary>
    Private Sub butDelUp_Click() Handles UCBitmapRaised.DelClick
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UCBitmapRaised.txtFN.Text = ""
        m_button.FilenameUp = ""
        UpdateMaskColors()
        UpdatePreview()
    End Sub

    Private Sub butDelDown_Click() Handles UCBitmapPressed.DelClick
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UCBitmapPressed.txtFN.Text = ""
        m_button.FilenameDn = ""
        UpdateMaskColors()
        UpdatePreview()
    End Sub

    Private Sub butDelOver_Click() Handles UCBitmapOver.DelClick
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UCBitmapOver.txtFN.Text = ""
        m_button.FilenameOver = ""
        UpdateMaskColors()
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' GetDefaultWH fills w and h from the button. The kernel's GetDefaultPosition then fills x and
    ''' y for that size, and all four are written to the wrapped object.
    ''' </summary>
    Private Sub UpdateSizeTabGeneral()
        Dim w, h, x, y As Long
        m_button.GetDefaultWH(w, h)
        m_kernel.GetDefaultPosition(x, y, w, h)
        m_objwrp.x = x
        m_objwrp.y = y
        m_objwrp.w = w
        m_objwrp.h = h
    End Sub

    ''' <summary>
    ''' An empty result from GetImageFile, or the name already shown, ends the handler before any
    ''' undo snapshot, so cancelling or picking the same file records nothing.
    ''' </summary>
    Private Sub butFNSelUp_Click() Handles UCBitmapRaised.FNClick
        Dim filename As String
        If m_blnInitDone = False Then Exit Sub
        filename = OpenFile.GetImageFile(Me, UCBitmapRaised.txtFN.Text, True)
        If filename = "" Then Exit Sub
        If filename = UCBitmapRaised.txtFN.Text Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UCBitmapRaised.txtFN.Text = filename
        m_button.FilenameUp = UCBitmapRaised.txtFN.Text
        UpdateMaskColors()
        UpdatePreview()
    End Sub

    Private Sub butFNSelDown_Click() Handles UCBitmapPressed.FNClick
        Dim filename As String
        If m_blnInitDone = False Then Exit Sub
        filename = OpenFile.GetImageFile(Me, UCBitmapPressed.txtFN.Text, True)
        If filename = "" Then Exit Sub
        If filename = UCBitmapPressed.txtFN.Text Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UCBitmapPressed.txtFN.Text = filename
        m_button.FilenameDn = UCBitmapPressed.txtFN.Text
        UpdateMaskColors()
        UpdatePreview()
    End Sub

    Private Sub butFNSelOver_Click() Handles UCBitmapOver.FNClick
        Dim filename As String
        If m_blnInitDone = False Then Exit Sub
        filename = OpenFile.GetImageFile(Me, UCBitmapOver.txtFN.Text, True)
        If filename = "" Then Exit Sub
        If filename = UCBitmapOver.txtFN.Text Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        UCBitmapOver.txtFN.Text = filename
        m_button.FilenameOver = UCBitmapOver.txtFN.Text
        UpdateMaskColors()
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' The three preview panels are resized on every call, including during Init before
    ''' m_blnInitDone is set. Only after Init does the method write the library selection back
    ''' (ButOk_Click), tell the kernel the object's properties changed, and repaint. Running
    ''' ButOk_Click first means the kernel is told about the button after the picker's choice has
    ''' been copied in.
    ''' </summary>
    Private Sub UpdatePreview()
        SizePanelPreview(PanelBackPreviewRaised, PanelPreviewRaised)
        SizePanelPreview(PanelBackPreviewPressed, PanelPreviewPressed)
        SizePanelPreview(PanelBackPreviewOver, PanelPreviewOver)
        If Not m_blnInitDone Then Exit Sub
        ButOk_Click()
        m_kernel.ReflectPropertyChange(m_objwrp.objectname)
        UpdatePreviewRaised()
        UpdatePreviewPressed()
        UpdatePreviewOver()
    End Sub

    Private Sub UpdatePreviewRaised()
        ' Invalidate followed by Update makes the panel repaint at once, through
        ' PanelPreviewRaised_Paint and DrawPreviewButton, instead of waiting for the next idle
        ' paint.
        PanelPreviewRaised.Invalidate()
        PanelPreviewRaised.Update()
    End Sub

    Private Sub UpdatePreviewPressed()
        PanelPreviewPressed.Invalidate()
        PanelPreviewPressed.Update()
    End Sub

    Private Sub UpdatePreviewOver()
        PanelPreviewOver.Invalidate()
        PanelPreviewOver.Update()
    End Sub

    ''' <summary>
    ''' Loads the controls from m_button. Init calls it before m_blnInitDone is set, so the
    ''' CheckedChanged handlers it triggers do nothing. Button1_Click also calls it after Init; then
    ''' ticking a different radio button does run that radio's handler, which records an undo step
    ''' and applies the style again.
    ''' </summary>
    Private Sub FillButtonTab()
        UCBitmapRaised.SetKernel(m_kernel)
        UCBitmapPressed.SetKernel(m_kernel)
        UCBitmapOver.SetKernel(m_kernel)
        UC2DRaised.SetKernel(m_kernel)
        UC2DPressed.SetKernel(m_kernel)
        UC2DOver.SetKernel(m_kernel)

        Select Case m_button.m_style
            Case BUT_2D
                rad2D.Checked = True
                PanelSettings.Show()
            Case BUT_3D
                rad3D.Checked = True
                PanelSettings.Show()
            Case BUT_BITMAP
                Select Case m_dlgBitmapSubStyle
                    Case BUT_SUBBITMAP
                        radImage.Checked = True
                        PanelSettings.Show()
                    Case BUT_SUBBITMAPDESIGN
                        radDesign.Checked = True
                        ' The picker's own radio handlers are called directly with Nothing
                        ' arguments, to switch the picker to the standard or picto list that
                        ' matches the saved sub-style.
                        UcLibButton1.radStandard_CheckedChanged(Nothing, Nothing)
                        PanelSettings.Show()
                    Case BUT_SUBBITMAPDESIGNPICTO
                        radDesign.Checked = True
                        UcLibButton1.radPicto_CheckedChanged(Nothing, Nothing)
                        PanelSettings.Show()
                End Select
            Case BUT_INVISIBLE
                radInvisible.Checked = True
                PanelSettings.Hide()
        End Select

        chk2state.Checked = m_button.m_is2state
        chkDownPos.Checked = m_button.m_initpress

        UCBitmapRaised.txtFN.Text = m_button.FilenameUp
        UCBitmapPressed.txtFN.Text = m_button.FilenameDn
        UCBitmapOver.txtFN.Text = m_button.FilenameOver

        ' The old mask page is taken out of the bitmap tab control and disabled, and the raised
        ' page is selected.
        TabControlBitmap.TabPages.Remove(TabBitmapOldMask)
        TabControlBitmap.SelectedTab = TabBitmapRaised
        TabBitmapOldMask.Enabled = False
        UpdateMaskColors()

        UC2DRaised.txtEpaisseur.Text = CStr(m_button.m_EpaisseurUp)
        UC2DPressed.txtEpaisseur.Text = CStr(m_button.m_EpaisseurDn)
        UC2DOver.txtEpaisseur.Text = CStr(m_button.m_EpaisseurOver)

        ' The three labels are taken from the button. Only the raised text is shown in txtRaised;
        ' the font dialog and txtRaised edits work on m_labelUp.
        m_labelUp = m_button.m_labelup
        txtRaised.Text = m_labelUp.text
        m_labelDown = m_button.m_labeldn
        m_labelOver = m_button.m_labelover
    End Sub

    ''' <summary>
    ''' Each state shows at most two mask colour combos. Combo 1 shows mask 0 and combo 2 shows mask
    ''' 1, and a combo is hidden when its mask does not exist. With one mask, combo 1 shows that
    ''' mask's colour and combo 2 is hidden. With three masks, the third colour has no combo.
    ''' </summary>
    Private Sub UpdateMaskColors()
        Dim Max0 As Integer
        Dim i As Integer
        Dim color As String

        Max0 = m_button.m_masksUp.Count()
        If Max0 = 0 Then UCBitmapRaised.UcLibColorCombo1.Visible = False
        If Max0 < 2 Then UCBitmapRaised.UcLibColorCombo2.Visible = False
        For i = 0 To Max0 - 1
            color = m_button.m_masksUp(i).maskcolor.name
            Select Case i
                Case 0
                    UCBitmapRaised.UcLibColorCombo1.Couleur = color
                    UCBitmapRaised.UcLibColorCombo1.Visible = True
                Case 1
                    UCBitmapRaised.UcLibColorCombo2.Couleur = color
                    UCBitmapRaised.UcLibColorCombo2.Visible = True
            End Select
        Next

        Max0 = m_button.m_masksDn.Count()
        If Max0 = 0 Then UCBitmapPressed.UcLibColorCombo1.Visible = False
        If Max0 < 2 Then UCBitmapPressed.UcLibColorCombo2.Visible = False
        For i = 0 To Max0 - 1
            color = m_button.m_masksDn(i).maskcolor.name
            Select Case i
                Case 0
                    UCBitmapPressed.UcLibColorCombo1.Couleur = color
                    UCBitmapPressed.UcLibColorCombo1.Visible = True
                Case 1
                    UCBitmapPressed.UcLibColorCombo2.Couleur = color
                    UCBitmapPressed.UcLibColorCombo2.Visible = True
            End Select
        Next

        Max0 = m_button.m_masksOver.Count()
        If Max0 = 0 Then UCBitmapOver.UcLibColorCombo1.Visible = False
        If Max0 < 2 Then UCBitmapOver.UcLibColorCombo2.Visible = False
        For i = 0 To Max0 - 1
            color = m_button.m_masksOver(i).maskcolor.name
            Select Case i
                Case 0
                    UCBitmapOver.UcLibColorCombo1.Couleur = color
                    UCBitmapOver.UcLibColorCombo1.Visible = True
                Case 1
                    UCBitmapOver.UcLibColorCombo2.Couleur = color
                    UCBitmapOver.UcLibColorCombo2.Visible = True
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The undo snapshot is taken before the font dialog opens, so it is recorded whether or not a
    ''' font is chosen. lang and slang give the dialog its language.
    ''' </summary>
    Private Sub ButLabelRaisedFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButLabelRaisedFont.Click
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        VBHelpers.ChooseFontStr(m_kernel, MyBase.Handle, lang, slang, m_labelUp)
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Init runs only once; later calls return at once. The order matters. OpenFile gets the kernel
    ''' before any file dialog can open. The controls are filled and laid out while m_blnInitDone is
    ''' False, so no handler records undo. UpdatePreview here only sizes the preview panels. Setting
    ''' the flag last turns every handler on.
    ''' </summary>
    Public Sub Init()
        If m_blnInitDone Then Exit Sub
        OpenFile.m_kernel = m_kernel
        FillButtonTab()
        InitializeControlStates()
        UpdatePreview()
        m_blnInitDone = True
    End Sub

    Private Sub txtRaised_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtRaised.KeyUp
        ' Return commits the text through the LostFocus handler. Escape discards the edit by
        ' reloading the label text and putting the caret at the end.
        If e.KeyCode = Keys.Return Then txtRaised_LostFocus(Nothing, Nothing)
        If e.KeyCode = Keys.Escape Then
            txtRaised.Text = m_labelUp.text
            txtRaised.SelectionStart = txtRaised.Text.Length
        End If
    End Sub

    Private Sub txtRaised_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtRaised.GotFocus
        ' Reloading on focus keeps the box in line with the label, which the font dialog or
        ' Button1_Click may have changed.
        txtRaised.Text = m_labelUp.text
    End Sub

    Private Sub txtRaised_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtRaised.LostFocus
        Try
            ' No undo step and no preview refresh when the text is unchanged. Any exception, for
            ' example from a missing label, is swallowed and the edit is dropped.
            If m_labelUp.text = txtRaised.Text Then Exit Sub
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_labelUp.text = txtRaised.Text
            UpdatePreview()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkDownPos_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkDownPos.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' Records whether the button starts in the pressed state. FillButtonTab loads it, and
        ' chk2state_CheckedChanged forces it off when two-state mode is turned off.
        m_button.m_initpress = chkDownPos.Checked
    End Sub

    Private Sub txtEpaisseurRaised_TextChanged() Handles UC2DRaised.EpaisseurChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If
        ' With On Error Resume Next, text CInt cannot convert, such as "12a", skips the
        ' assignment. The thickness keeps its old value, but the undo snapshot and the preview
        ' refresh still happen.
        On Error Resume Next
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_EpaisseurUp = CInt(UC2DRaised.txtEpaisseur.Text)
        UpdatePreview()
    End Sub

    Private Sub txtEpaisseurPressed_TextChanged() Handles UC2DPressed.EpaisseurChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If
        On Error Resume Next
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_EpaisseurDn = CInt(UC2DPressed.txtEpaisseur.Text)
        UpdatePreview()
    End Sub

    Private Sub txtEpaisseurOver_TextChanged() Handles UC2DOver.EpaisseurChanged
        If Not m_blnInitDone Then
            Exit Sub
        End If
        On Error Resume Next
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_EpaisseurOver = CInt(UC2DOver.txtEpaisseur.Text)
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' Each radio button raises CheckedChanged both when it is ticked and when it is unticked. Only
    ''' the tick is handled, so one style change records one undo step.
    ''' </summary>
    Private Sub rad2D_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rad2D.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If rad2D.Checked Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_button.m_style = BUT_2D
            SetupPanel()
            If Not PanelSettings.Visible Then
                PanelSettings.Show()
            End If
            UpdatePreview()
        End If
    End Sub

    ''' <summary>
    ''' Switching to a library design. If the button was a plain image bitmap, its files and bitmaps
    ''' are cleared and the picker rebuilds the button from its current combo choice.
    ''' ObjectSizeChanged then resizes the object to the picker's raised image. The sub-style
    ''' follows whether the picker is showing a picto entry.
    ''' </summary>
    Private Sub radDesign_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radDesign.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If radDesign.Checked Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            If m_button.m_style = BUT_BITMAP And m_dlgBitmapSubStyle = BUT_SUBBITMAP Then
                m_button.FilenameUp = ""
                m_button.FilenameDn = ""
                m_button.FilenameOver = ""
                m_button.m_bmpUp.Clear()
                m_button.m_bmpDn.Clear()
                m_button.m_bmpOver.Clear()
                UcLibButton1.UpdateButtonFromCombo()
            End If
            ObjectSizeChanged()
            m_button.m_style = BUT_BITMAP
            If UcLibButton1.IsLibButtonPicto() Then
                m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGNPICTO
            Else
                m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGN
            End If
            SetupPanel()
            UpdatePreview()
        End If
    End Sub

    Private Sub rad3D_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rad3D.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If rad3D.Checked Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_button.m_style = BUT_3D
            SetupPanel()
            UpdatePreview()
        End If
    End Sub

    Private Sub radImage_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radImage.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If radImage.Checked Then
            Dim lfn As String
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_button.m_bmpUp.Clear()
            m_button.m_bmpDn.Clear()
            m_button.m_bmpOver.Clear()
            lfn = m_button.m_srcfilenameUp
            Try
                If lfn.Length > 0 Then
                    Dim file As FileInfo = New FileInfo(lfn)
                    ' A raised source ending in ".src" whose file name has underscores at
                    ' characters 3, 6 and 9 (Mid is 1-based) is treated as a library design. An
                    ' example is "01_ab_cd_ef.src". All three states are then emptied so the plain
                    ' image style starts blank. Any other name keeps its files, and FileInfo
                    ' errors are ignored.
                    If lfn.EndsWith(".src") And Mid(file.Name, 3, 1) = "_" And Mid(file.Name, 6, 1) = "_" And Mid(file.Name, 9, 1) = "_" Then
                        m_button.FilenameUp = ""
                        m_button.m_srcfilenameUp = ""
                        m_button.m_masksUp = New CMask() {}
                        m_button.FilenameDn = ""
                        m_button.m_srcfilenameDn = ""
                        m_button.m_masksDn = New CMask() {}
                        m_button.FilenameOver = ""
                        m_button.m_srcfilenameOver = ""
                        m_button.m_masksOver = New CMask() {}
                    End If
                End If
            Catch ex As Exception
            End Try
            ' The mask combos and file boxes are refreshed only after the possible reset, so they
            ' show the emptied or kept state.
            UpdateMaskColors()
            m_button.m_style = BUT_BITMAP
            m_dlgBitmapSubStyle = BUT_SUBBITMAP
            SetupPanel()
            UCBitmapRaised.txtFN.Text = m_button.FilenameUp
            UCBitmapPressed.txtFN.Text = m_button.FilenameDn
            UCBitmapOver.txtFN.Text = m_button.FilenameOver
            UpdatePreview()
        End If
    End Sub

    Private Sub radInvisible_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radInvisible.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        If radInvisible.Checked Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            ' The invisible style makes SetupPanel hide every settings panel, including the
            ' preview.
            m_button.m_style = BUT_INVISIBLE
            SetupPanel()
            UpdatePreview()
        End If
    End Sub

    Private Sub chk2state_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chk2state.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' Turning two-state mode off also unticks chkDownPos. That raises
        ' chkDownPos_CheckedChanged, which records a second undo step and clears m_initpress.
        chkDownPos.Enabled = chk2state.Checked
        m_button.m_is2state = chk2state.Checked
        If Not chk2state.Checked Then
            chkDownPos.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Edits the raised source and masks in a modal mask dialog, seeded with the current source and
    ''' each mask's colour and file. The undo snapshot is taken before the dialog, so cancelling
    ''' still records a step. On OK, the array is rebuilt with GetMaskCount entries, the button
    ''' regenerates its images, the file box shows the new source, and the combos and preview are
    ''' refreshed. The dialog is disposed whatever the result.
    ''' </summary>
    Private Sub butMaskUp_Click() Handles UCBitmapRaised.MaskClick
        Dim frm As FormMaskAdmin
        Dim i, Max0 As Integer
        Dim owner As System.Windows.Forms.Form
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        frm = New FormMaskAdmin
        frm.Init(m_kernel)
        frm.Source = m_button.m_srcfilenameUp
        Max0 = m_button.m_masksUp.Count
        Dim fn, col As String
        For i = 0 To Max0 - 1
            fn = m_button.m_masksUp(i).filename
            col = m_button.m_masksUp(i).maskcolor.name
            frm.PushMask(col, fn)
        Next
        owner = System.Windows.Forms.Application.OpenForms(0)
        frm.ShowDialog(owner)
        Dim newColor, newFile As String
        If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            m_button.m_srcfilenameUp = frm.Source
            ' GetMaskCount() - 1 as the upper bound gives exactly GetMaskCount entries, and an
            ' empty array when the dialog returns no masks.
            m_button.m_masksUp = New CMask(frm.GetMaskCount() - 1) {}
            For i = 0 To frm.GetMaskCount() - 1
                frm.GetMask(i, newColor, newFile)
                m_button.m_masksUp(i) = New CMask
                m_button.m_masksUp(i).filename = newFile
                m_button.m_masksUp(i).maskcolor.name = newColor
            Next
            m_button.ReGenerate()
            UCBitmapRaised.txtFN.Text = m_button.m_srcfilenameUp
            UpdateMaskColors()
            UpdatePreview()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as butMaskUp_Click, applied to the pressed source and masks.
    ''' </summary>
    Private Sub butMaskDown_Click() Handles UCBitmapPressed.MaskClick
        Dim frm As FormMaskAdmin
        Dim i, Max0 As Integer
        Dim owner As System.Windows.Forms.Form
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        frm = New FormMaskAdmin
        frm.Init(m_kernel)
        frm.Source = m_button.m_srcfilenameDn
        Max0 = m_button.m_masksDn.Count
        Dim fn, col As String
        For i = 0 To Max0 - 1
            fn = m_button.m_masksDn(i).filename
            col = m_button.m_masksDn(i).maskcolor.name
            frm.PushMask(col, fn)
        Next
        owner = System.Windows.Forms.Application.OpenForms(0)
        frm.ShowDialog(owner)
        Dim newColor, newFile As String
        If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            m_button.m_srcfilenameDn = frm.Source
            m_button.m_masksDn = New CMask(frm.GetMaskCount() - 1) {}
            For i = 0 To frm.GetMaskCount() - 1
                frm.GetMask(i, newColor, newFile)
                m_button.m_masksDn(i) = New CMask
                m_button.m_masksDn(i).filename = newFile
                m_button.m_masksDn(i).maskcolor.name = newColor
            Next
            m_button.ReGenerate()
            UCBitmapPressed.txtFN.Text = m_button.m_srcfilenameDn
            UpdateMaskColors()
            UpdatePreview()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Same flow as butMaskUp_Click, applied to the over source and masks.
    ''' </summary>
    Private Sub butMaskOver_Click() Handles UCBitmapOver.MaskClick
        Dim frm As FormMaskAdmin
        Dim i, Max0 As Integer
        Dim owner As System.Windows.Forms.Form
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        frm = New FormMaskAdmin
        frm.Init(m_kernel)
        frm.Source = m_button.m_srcfilenameOver
        Max0 = m_button.m_masksOver.Count
        Dim fn, col As String
        For i = 0 To Max0 - 1
            fn = m_button.m_masksOver(i).filename
            col = m_button.m_masksOver(i).maskcolor.name
            frm.PushMask(col, fn)
        Next
        owner = System.Windows.Forms.Application.OpenForms(0)
        frm.ShowDialog(owner)
        Dim newColor, newFile As String
        If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            m_button.m_srcfilenameOver = frm.Source
            m_button.m_masksOver = New CMask(frm.GetMaskCount() - 1) {}
            For i = 0 To frm.GetMaskCount() - 1
                frm.GetMask(i, newColor, newFile)
                m_button.m_masksOver(i) = New CMask
                m_button.m_masksOver(i).filename = newFile
                m_button.m_masksOver(i).maskcolor.name = newColor
            Next
            m_button.ReGenerate()
            UCBitmapOver.txtFN.Text = m_button.m_srcfilenameOver
            UpdateMaskColors()
            UpdatePreview()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Fits the object's current size inside PanelBackPreview, leaving a 4-pixel margin. An object
    ''' larger than that area in either direction is passed to GetBestFitRect for a scaled
    ''' rectangle. A smaller one keeps its size and is centred in the reduced area. For example, a
    ''' 104 x 64 back panel gives 100 x 60, and a 40 x 20 object lands at x = 30, y = 20.
    ''' </summary>
    Private Sub SizePanelPreview(ByVal PanelBackPreview As System.Windows.Forms.Panel, ByRef PanelPreview As System.Windows.Forms.Panel)
        Dim x, y, w, h As Integer
        Dim maxw As Integer = PanelBackPreview.Width - 4
        Dim maxh As Integer = PanelBackPreview.Height - 4
        If m_objwrp.w > maxw Or m_objwrp.h > maxh Then
            LMWebCreatorKernelRes11.VBHelpers.GetBestFitRect(m_objwrp.w, m_objwrp.h, maxw, maxh, x, y, w, h)
        Else
            w = m_objwrp.w
            h = m_objwrp.h
            x = CInt(Int((maxw - w) / 2))
            y = CInt(Int((maxh - h) / 2))
        End If
        ' Each property is assigned only when it differs, so repeated UpdatePreview calls do not
        ' move or resize a panel that is already in place.
        If PanelPreview.Left <> x Then PanelPreview.Left = x
        If PanelPreview.Top <> y Then PanelPreview.Top = y
        If PanelPreview.Width <> w Then PanelPreview.Width = w
        If PanelPreview.Height <> h Then PanelPreview.Height = h
    End Sub

    ''' <summary>
    ''' state 0 draws the raised look, 1 the pressed look and 2 the over look, each filling its own
    ''' preview panel from the origin. The over preview is left blank for the 3D style.
    ''' </summary>
    Private Sub DrawPreviewButton(ByVal state As Integer, ByVal gc As Graphics)
        Dim style As Integer = m_button.m_style
        Select Case state
            Case 0
                m_button.DrawNotPress(gc, 0, 0, PanelPreviewRaised.Width, PanelPreviewRaised.Height, True)
            Case 1
                m_button.DrawPress(gc, 0, 0, PanelPreviewPressed.Width, PanelPreviewPressed.Height, True)
            Case 2
                If style <> BUT_3D Then m_button.DrawOver(gc, 0, 0, PanelPreviewOver.Width, PanelPreviewOver.Height, True)
        End Select
    End Sub

    Private Sub PanelPreviewRaised_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelPreviewRaised.Paint
        ' The Paint handlers skip drawing while there is no button model to draw.
        If m_button Is Nothing Then Exit Sub
        DrawPreviewButton(0, e.Graphics)
    End Sub

    Private Sub PanelPreviewPressed_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelPreviewPressed.Paint
        If m_button Is Nothing Then Exit Sub
        DrawPreviewButton(1, e.Graphics)
    End Sub

    Private Sub PanelPreviewOver_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelPreviewOver.Paint
        If m_button Is Nothing Then Exit Sub
        DrawPreviewButton(2, e.Graphics)
    End Sub

    ''' <summary>
    ''' Changing colour 1 of the raised masks rebuilds the whole array: every file name and colour
    ''' is kept except element 0, which takes the combo's colour. For example, (a, red), (b, blue)
    ''' with green chosen becomes (a, green), (b, blue). The undo snapshot comes before the mask
    ''' count check, so a state with no masks still records a step.
    ''' </summary>
    Private Sub UcLibColorComboR1_SettingChanged() Handles UCBitmapRaised.Setting1Changed
        Dim Max0 As Integer
        Dim filenames(), colors() As String
        Dim i As Integer
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        Max0 = m_button.m_masksUp.Count()
        If Max0 = 0 Then Exit Sub
        filenames = New String(Max0 - 1) {}
        colors = New String(Max0 - 1) {}
        For i = 0 To Max0 - 1
            filenames(i) = m_button.m_masksUp(i).filename
            colors(i) = m_button.m_masksUp(i).maskcolor.name
        Next
        colors(0) = UCBitmapRaised.UcLibColorCombo1.Couleur
        m_button.m_masksUp = New CMask(Max0 - 1) {}
        For i = 0 To Max0 - 1
            m_button.m_masksUp(i) = New CMask
            m_button.m_masksUp(i).filename = filenames(i)
            m_button.m_masksUp(i).maskcolor.name = colors(i)
        Next
        UpdateMaskColors()
        ' While a palette edit is open (CanRegenerate False), the model is updated but
        ' regeneration and preview wait for the matching End event.
        If CanRegenerate Then
            m_button.ReGenerate()
            UpdatePreview()
        End If
    End Sub

    Private Sub UcLibColorComboR2_SettingChanged() Handles UCBitmapRaised.Setting2Changed
        Dim Max0 As Integer
        Dim filenames(), colors() As String
        Dim i As Integer
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        Max0 = m_button.m_masksUp.Count()
        ' Colour 2 exists only when the state has at least two masks; otherwise the handler stops
        ' after the undo snapshot.
        If Max0 < 2 Then Exit Sub
        filenames = New String(Max0 - 1) {}
        colors = New String(Max0 - 1) {}
        For i = 0 To Max0 - 1
            filenames(i) = m_button.m_masksUp(i).filename
            colors(i) = m_button.m_masksUp(i).maskcolor.name
        Next
        colors(1) = UCBitmapRaised.UcLibColorCombo2.Couleur
        m_button.m_masksUp = New CMask(Max0 - 1) {}
        For i = 0 To Max0 - 1
            m_button.m_masksUp(i) = New CMask
            m_button.m_masksUp(i).filename = filenames(i)
            m_button.m_masksUp(i).maskcolor.name = colors(i)
        Next
        UpdateMaskColors()
        If CanRegenerate Then
            m_button.ReGenerate()
            UpdatePreview()
        End If
    End Sub

    ''' <summary>
    ''' Same rebuild as the raised colour 1 handler, applied to element 0 of the pressed masks.
    ''' </summary>
    Private Sub UcLibColorComboD1_SettingChanged() Handles UCBitmapPressed.Setting1Changed
        Dim Max0 As Integer
        Dim filenames(), colors() As String
        Dim i As Integer
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        Max0 = m_button.m_masksDn.Count()
        If Max0 = 0 Then Exit Sub
        filenames = New String(Max0 - 1) {}
        colors = New String(Max0 - 1) {}
        For i = 0 To Max0 - 1
            filenames(i) = m_button.m_masksDn(i).filename
            colors(i) = m_button.m_masksDn(i).maskcolor.name
        Next
        colors(0) = UCBitmapPressed.UcLibColorCombo1.Couleur
        m_button.m_masksDn = New CMask(Max0 - 1) {}
        For i = 0 To Max0 - 1
            m_button.m_masksDn(i) = New CMask
            m_button.m_masksDn(i).filename = filenames(i)
            m_button.m_masksDn(i).maskcolor.name = colors(i)
        Next
        UpdateMaskColors()
        If CanRegenerate Then
            m_button.ReGenerate()
            UpdatePreview()
        End If
    End Sub

    ''' <summary>
    ''' Same rebuild as the raised colour 2 handler, applied to element 1 of the pressed masks.
    ''' </summary>
    Private Sub UcLibColorComboD2_SettingChanged() Handles UCBitmapPressed.Setting2Changed
        Dim Max0 As Integer
        Dim filenames(), colors() As String
        Dim i As Integer
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        Max0 = m_button.m_masksDn.Count()
        If Max0 < 2 Then Exit Sub
        filenames = New String(Max0 - 1) {}
        colors = New String(Max0 - 1) {}
        For i = 0 To Max0 - 1
            filenames(i) = m_button.m_masksDn(i).filename
            colors(i) = m_button.m_masksDn(i).maskcolor.name
        Next
        colors(1) = UCBitmapPressed.UcLibColorCombo2.Couleur
        m_button.m_masksDn = New CMask(Max0 - 1) {}
        For i = 0 To Max0 - 1
            m_button.m_masksDn(i) = New CMask
            m_button.m_masksDn(i).filename = filenames(i)
            m_button.m_masksDn(i).maskcolor.name = colors(i)
        Next
        UpdateMaskColors()
        If CanRegenerate Then
            m_button.ReGenerate()
            UpdatePreview()
        End If
    End Sub

    ''' <summary>
    ''' Same rebuild as the raised colour 1 handler, applied to element 0 of the over masks.
    ''' </summary>
    Private Sub UcLibColorComboO1_SettingChanged() Handles UCBitmapOver.Setting1Changed
        Dim Max0 As Integer
        Dim filenames(), colors() As String
        Dim i As Integer
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        Max0 = m_button.m_masksOver.Count()
        If Max0 = 0 Then Exit Sub
        filenames = New String(Max0 - 1) {}
        colors = New String(Max0 - 1) {}
        For i = 0 To Max0 - 1
            filenames(i) = m_button.m_masksOver(i).filename
            colors(i) = m_button.m_masksOver(i).maskcolor.name
        Next
        colors(0) = UCBitmapOver.UcLibColorCombo1.Couleur
        m_button.m_masksOver = New CMask(Max0 - 1) {}
        For i = 0 To Max0 - 1
            m_button.m_masksOver(i) = New CMask
            m_button.m_masksOver(i).filename = filenames(i)
            m_button.m_masksOver(i).maskcolor.name = colors(i)
        Next
        UpdateMaskColors()
        If CanRegenerate Then
            m_button.ReGenerate()
            UpdatePreview()
        End If
    End Sub

    ''' <summary>
    ''' Same rebuild as the raised colour 2 handler, applied to element 1 of the over masks.
    ''' </summary>
    Private Sub UcLibColorComboO2_SettingChanged() Handles UCBitmapOver.Setting2Changed
        Dim Max0 As Integer
        Dim filenames(), colors() As String
        Dim i As Integer
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        Max0 = m_button.m_masksOver.Count()
        If Max0 < 2 Then Exit Sub
        filenames = New String(Max0 - 1) {}
        colors = New String(Max0 - 1) {}
        For i = 0 To Max0 - 1
            filenames(i) = m_button.m_masksOver(i).filename
            colors(i) = m_button.m_masksOver(i).maskcolor.name
        Next
        colors(1) = UCBitmapOver.UcLibColorCombo2.Couleur
        m_button.m_masksOver = New CMask(Max0 - 1) {}
        For i = 0 To Max0 - 1
            m_button.m_masksOver(i) = New CMask
            m_button.m_masksOver(i).filename = filenames(i)
            m_button.m_masksOver(i).maskcolor.name = colors(i)
        Next
        UpdateMaskColors()
        If CanRegenerate Then
            m_button.ReGenerate()
            UpdatePreview()
        End If
    End Sub

    Private Sub PressCheckUseRaisedColorSettings_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles PressCheckUseRaisedColorSettings.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        ' The pressed state can reuse the raised 2D colours; while that is on, its own 2D colour
        ' controls are disabled.
        m_button.m_DownUse2DUpColorSetting = PressCheckUseRaisedColorSettings.Checked
        UC2DPressed.Enabled = Not PressCheckUseRaisedColorSettings.Checked
        UpdatePreview()
    End Sub

    Private Sub OverCheckUseRaisedColorSettings_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OverCheckUseRaisedColorSettings.CheckedChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_OverUse2DUpColorSetting = OverCheckUseRaisedColorSettings.Checked
        UC2DOver.Enabled = Not OverCheckUseRaisedColorSettings.Checked
        UpdatePreview()
    End Sub

    Private Sub txtFNup_TextChanged() Handles UCBitmapRaised.FNTextChanged
        ' The delete button is enabled only while a file name is shown, so DelClick cannot fire on
        ' a state that has no image.
        If UCBitmapRaised.txtFN.Text = "" Then
            UCBitmapRaised.butDel.Enabled = False
        Else
            UCBitmapRaised.butDel.Enabled = True
        End If
    End Sub

    Private Sub txtFNdown_TextChanged() Handles UCBitmapPressed.FNTextChanged
        If UCBitmapPressed.txtFN.Text = "" Then
            UCBitmapPressed.butDel.Enabled = False
        Else
            UCBitmapPressed.butDel.Enabled = True
        End If
    End Sub

    Private Sub txtFNover_TextChanged() Handles UCBitmapOver.FNTextChanged
        If UCBitmapOver.txtFN.Text = "" Then
            UCBitmapOver.butDel.Enabled = False
        Else
            UCBitmapOver.butDel.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each Begin event of a bitmap colour palette turns CanRegenerate off. It then refreshes the
    ''' colours of the other five bitmap mask combos, every one except the combo that raised the
    ''' event. The matching End handler turns the flag back on and regenerates the button once.
    ''' </summary>
    Private Sub UCBitmapOver_BeginPalette1Changed() Handles UCBitmapOver.BeginPalette1Changed
        CanRegenerate = False
        UCBitmapRaised.UcLibColorCombo1.RefreshColors()
        UCBitmapRaised.UcLibColorCombo2.RefreshColors()
        UCBitmapOver.UcLibColorCombo2.RefreshColors()
        UCBitmapPressed.UcLibColorCombo1.RefreshColors()
        UCBitmapPressed.UcLibColorCombo2.RefreshColors()
    End Sub

    Private Sub UCBitmapOver_BeginPalette2Changed() Handles UCBitmapOver.BeginPalette2Changed
        CanRegenerate = False
        UCBitmapRaised.UcLibColorCombo1.RefreshColors()
        UCBitmapRaised.UcLibColorCombo2.RefreshColors()
        UCBitmapOver.UcLibColorCombo1.RefreshColors()
        UCBitmapPressed.UcLibColorCombo1.RefreshColors()
        UCBitmapPressed.UcLibColorCombo2.RefreshColors()
    End Sub

    Private Sub UCBitmapPressed_BeginPalette1Changed() Handles UCBitmapPressed.BeginPalette1Changed
        CanRegenerate = False
        UCBitmapRaised.UcLibColorCombo1.RefreshColors()
        UCBitmapRaised.UcLibColorCombo2.RefreshColors()
        UCBitmapOver.UcLibColorCombo1.RefreshColors()
        UCBitmapOver.UcLibColorCombo2.RefreshColors()
        UCBitmapPressed.UcLibColorCombo2.RefreshColors()
    End Sub

    Private Sub UCBitmapPressed_BeginPalette2Changed() Handles UCBitmapPressed.BeginPalette2Changed
        CanRegenerate = False
        UCBitmapRaised.UcLibColorCombo1.RefreshColors()
        UCBitmapRaised.UcLibColorCombo2.RefreshColors()
        UCBitmapOver.UcLibColorCombo1.RefreshColors()
        UCBitmapOver.UcLibColorCombo2.RefreshColors()
        UCBitmapPressed.UcLibColorCombo1.RefreshColors()
    End Sub

    Private Sub UCBitmapRaised_BeginPalette1Changed() Handles UCBitmapRaised.BeginPalette1Changed
        CanRegenerate = False
        UCBitmapRaised.UcLibColorCombo2.RefreshColors()
        UCBitmapOver.UcLibColorCombo1.RefreshColors()
        UCBitmapOver.UcLibColorCombo2.RefreshColors()
        UCBitmapPressed.UcLibColorCombo1.RefreshColors()
        UCBitmapPressed.UcLibColorCombo2.RefreshColors()
    End Sub

    Private Sub UCBitmapRaised_BeginPalette2Changed() Handles UCBitmapRaised.BeginPalette2Changed
        CanRegenerate = False
        UCBitmapRaised.UcLibColorCombo1.RefreshColors()
        UCBitmapOver.UcLibColorCombo1.RefreshColors()
        UCBitmapOver.UcLibColorCombo2.RefreshColors()
        UCBitmapPressed.UcLibColorCombo1.RefreshColors()
        UCBitmapPressed.UcLibColorCombo2.RefreshColors()
    End Sub

    Private Sub UCBitmapOver_EndPalette1Changed() Handles UCBitmapOver.EndPalette1Changed
        ' The End handlers regenerate the button but do not call UpdatePreview, so the previews
        ' show the result on the next refresh.
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UCBitmapOver_EndPalette2Changed() Handles UCBitmapOver.EndPalette2Changed
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UCBitmapPressed_EndPalette1Changed() Handles UCBitmapPressed.EndPalette1Changed
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UCBitmapPressed_EndPalette2Changed() Handles UCBitmapPressed.EndPalette2Changed
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UCBitmapRaised_EndPalette1Changed() Handles UCBitmapRaised.EndPalette1Changed
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UCBitmapRaised_EndPalette2Changed() Handles UCBitmapRaised.EndPalette2Changed
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    ''' <summary>
    ''' Label properties are edited on a copy of the button that is given the wrapper and the
    ''' kernel. Only on OK does the page record an undo step, copy the result into m_button and
    ''' refill the controls, so Cancel leaves the button as it was. Effects are turned off for the
    ''' 3D style. The dialog gets the language tag and the object's current size.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Dim butcopy As OBJBut = New OBJBut
        butcopy.CopyFrom(m_button)
        butcopy.m_privateobjectwrp = m_objwrp
        butcopy.m_kernel = m_kernel
        Dim allowEffects As Boolean = True
        Dim frm As FormLabelProp
        Dim owner As System.Windows.Forms.Form
        If m_button.m_style = BUT_3D Then
            allowEffects = False
        End If
        frm = New FormLabelProp(butcopy, allowEffects, lang & "-" & slang, m_objwrp.w, m_objwrp.h)
        owner = System.Windows.Forms.Application.OpenForms(0)
        If frm.ShowDialog(owner) = System.Windows.Forms.DialogResult.OK Then
            m_kernel.PushUndoModifyObject(m_objwrp, False)
            m_button.CopyFrom(butcopy)
            FillButtonTab()
            UpdatePreview()
        End If
    End Sub

    ''' <summary>
    ''' The six 2D colour handlers all follow one pattern: guard on init, take an undo snapshot,
    ''' copy the combo colour into the matching frame or background field, and refresh the preview.
    ''' </summary>
    Private Sub UcLibColorComboFrameRaised_SettingChanged() Handles UC2DRaised.SettingFrameChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_ContourUp = UC2DRaised.UcLibColorComboFrame.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibColorComboBgRaised_SettingChanged() Handles UC2DRaised.SettingBgChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_BackgroundUp = UC2DRaised.UcLibColorComboBg.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibColorComboFramePressed_SettingChanged() Handles UC2DPressed.SettingFrameChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_ContourDn = UC2DPressed.UcLibColorComboFrame.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibColorComboBgPressed_SettingChanged() Handles UC2DPressed.SettingBgChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_BackgroundDn = UC2DPressed.UcLibColorComboBg.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibColorComboFrameOver_SettingChanged() Handles UC2DOver.SettingFrameChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_ContourOver = UC2DOver.UcLibColorComboFrame.Couleur
        UpdatePreview()
    End Sub

    Private Sub UcLibColorComboBgOver_SettingChanged() Handles UC2DOver.SettingBgChanged
        If m_blnInitDone = False Then Exit Sub
        m_kernel.PushUndoModifyObject(m_objwrp, False)
        m_button.m_BackgroundOver = UC2DOver.UcLibColorComboBg.Couleur
        UpdatePreview()
    End Sub

    ''' <summary>
    ''' 2D palette Begin events follow the bitmap pattern. CanRegenerate is turned off, and the
    ''' other five 2D colour combos, every one except the sender, refresh their colours.
    ''' </summary>
    Private Sub UC2DOver_BeginPaletteFrameChanged() Handles UC2DOver.BeginPaletteFrameChanged
        CanRegenerate = False
        UC2DRaised.UcLibColorComboFrame.RefreshColors()
        UC2DRaised.UcLibColorComboBg.RefreshColors()
        UC2DOver.UcLibColorComboBg.RefreshColors()
        UC2DPressed.UcLibColorComboFrame.RefreshColors()
        UC2DPressed.UcLibColorComboBg.RefreshColors()
    End Sub

    Private Sub UC2DOver_BeginPaletteBgChanged() Handles UC2DOver.BeginPaletteBgChanged
        CanRegenerate = False
        UC2DRaised.UcLibColorComboFrame.RefreshColors()
        UC2DRaised.UcLibColorComboBg.RefreshColors()
        UC2DOver.UcLibColorComboFrame.RefreshColors()
        UC2DPressed.UcLibColorComboFrame.RefreshColors()
        UC2DPressed.UcLibColorComboBg.RefreshColors()
    End Sub

    Private Sub UC2DPressed_BeginPaletteFrameChanged() Handles UC2DPressed.BeginPaletteFrameChanged
        CanRegenerate = False
        UC2DRaised.UcLibColorComboFrame.RefreshColors()
        UC2DRaised.UcLibColorComboBg.RefreshColors()
        UC2DOver.UcLibColorComboFrame.RefreshColors()
        UC2DOver.UcLibColorComboBg.RefreshColors()
        UC2DPressed.UcLibColorComboBg.RefreshColors()
    End Sub

    Private Sub UC2DPressed_BeginPaletteBgChanged() Handles UC2DPressed.BeginPaletteBgChanged
        CanRegenerate = False
        UC2DRaised.UcLibColorComboFrame.RefreshColors()
        UC2DRaised.UcLibColorComboBg.RefreshColors()
        UC2DOver.UcLibColorComboFrame.RefreshColors()
        UC2DOver.UcLibColorComboBg.RefreshColors()
        UC2DPressed.UcLibColorComboFrame.RefreshColors()
    End Sub

    Private Sub UC2DRaised_BeginPaletteFrameChanged() Handles UC2DRaised.BeginPaletteFrameChanged
        CanRegenerate = False
        UC2DRaised.UcLibColorComboBg.RefreshColors()
        UC2DOver.UcLibColorComboFrame.RefreshColors()
        UC2DOver.UcLibColorComboBg.RefreshColors()
        UC2DPressed.UcLibColorComboFrame.RefreshColors()
        UC2DPressed.UcLibColorComboBg.RefreshColors()
    End Sub

    Private Sub UC2DRaised_BeginPaletteBgChanged() Handles UC2DRaised.BeginPaletteBgChanged
        CanRegenerate = False
        UC2DRaised.UcLibColorComboFrame.RefreshColors()
        UC2DOver.UcLibColorComboFrame.RefreshColors()
        UC2DOver.UcLibColorComboBg.RefreshColors()
        UC2DPressed.UcLibColorComboFrame.RefreshColors()
        UC2DPressed.UcLibColorComboBg.RefreshColors()
    End Sub

    Private Sub UC2DOver_EndPaletteFrameChanged() Handles UC2DOver.EndPaletteFrameChanged
        ' Closing a 2D palette edit turns regeneration back on and regenerates the button once.
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UC2DOver_EndPaletteBgChanged() Handles UC2DOver.EndPaletteBgChanged
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UC2DPressed_EndPaletteFrameChanged() Handles UC2DPressed.EndPaletteFrameChanged
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UC2DPressed_EndPaletteBgChanged() Handles UC2DPressed.EndPaletteBgChanged
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UC2DRaised_EndPaletteFrameChanged() Handles UC2DRaised.EndPaletteFrameChanged
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    Private Sub UC2DRaised_EndPaletteBgChanged() Handles UC2DRaised.EndPaletteBgChanged
        CanRegenerate = True
        m_button.ReGenerate()
    End Sub

    ''' <summary>
    ''' The object's size is set to the size of the raised image the picker currently uses. The
    ''' kernel is told the size changed, and floating boxes are placed again when the object is
    ''' floating.
    ''' </summary>
    Private Sub ObjectSizeChanged() Handles UcLibButton1.ObjectSizeChanged
        Dim bmp As CBmp = New CBmp(UcLibButton1.m_button.Raise.Filename)
        m_objwrp.w = bmp.Width
        m_objwrp.h = bmp.Height
        m_kernel.ReflectSizeChange(m_objwrp.objectname)
        If m_objwrp.floating <> 0 Then m_kernel.PlaceFloatingBoxs()
    End Sub

    Private Sub UcLibButton1_ButtonDesignSetStd() Handles UcLibButton1.ButtonDesignSetStd
        ' The picker switching between standard and picto only changes the sub-style and the
        ' layout. It records no undo step and does not refresh the preview.
        m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGN
        SetupPanel()
    End Sub

    Private Sub UcLibButton1_ButtonDesignSetPicto() Handles UcLibButton1.ButtonDesignSetPicto
        m_dlgBitmapSubStyle = BUT_SUBBITMAPDESIGNPICTO
        SetupPanel()
    End Sub

    Private Sub TabButton_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
    End Sub

    ' Members
    Private KernelUtil As LMWebCreatorKernelRes11.Util = New LMWebCreatorKernelRes11.Util
    ''' <summary>
    ''' OpenFile is given m_kernel in Init, before any of the file-selection handlers can call
    ''' GetImageFile.
    ''' </summary>
    Private OpenFile As New LMWebCreatorKernelRes11.ClassOpenFile
    ''' <summary>
    ''' Filled by CLMObject.GetKernel in the constructor; it receives every undo, property-change
    ''' and size-change notice from this page.
    ''' </summary>
    Public m_kernel As CLMKernel
    Public m_objwrp As CLMObject

    'la class Obbut qui grer le bouton
    Public m_button As OBJBut
    ''' <summary>
    ''' Read only while m_style is BUT_BITMAP. The constructor sets it from the raised source name,
    ''' and radImage, radDesign and the picker's design events change it.
    ''' </summary>
    Private m_dlgBitmapSubStyle As Integer = BUT_SUBBITMAP
    ''' <summary>
    ''' False between a palette's Begin and End events; mask colour handlers regenerate the button
    ''' only while it is True.
    ''' </summary>
    Private CanRegenerate As Boolean = True

    'button style enum
    Const BUT_INVISIBLE = 0
    ''' <summary>
    ''' Style values stored in m_button.m_style. The sub-style values below reuse 1 to 3, but they
    ''' live in m_dlgBitmapSubStyle and are compared only with it.
    ''' </summary>
    Const BUT_2D = 1
    Const BUT_3D = 2
    Const BUT_BITMAP = 3
    Const BUT_SUBBITMAP = 1
    Const BUT_SUBBITMAPDESIGN = 2
    Const BUT_SUBBITMAPDESIGNPICTO = 3

    'les style dans le texte 3D
    Const TS_ENGRAVED = 0 ' loin pas stock chacun son style
    ''' <summary>
    ''' Text style values, with TS_MIN and TS_MAX bounding the range 0 to 2.
    ''' </summary>
    Const TS_NONE = 1
    Const TS_EMBOSSED = 2
    Const TS_MIN = 0
    Const TS_MAX = 2

    ''' <summary>
    ''' Set once, at the end of Init; until then handlers ignore control events, and UpdatePreview
    ''' only sizes the preview panels.
    ''' </summary>
    Private m_blnInitDone As Boolean = False

    'info label des tiketes
    Public m_labelUp As OBJBut.Label
    ''' <summary>
    ''' Label of the pressed state; FillButtonTab fills it together with the raised and over labels.
    ''' </summary>
    Public m_labelDown As OBJBut.Label
    Public m_labelOver As OBJBut.Label

    'langue pour l'appel du fontselect de windows
    Public lang As String
    ''' <summary>
    ''' Region part of the application language, such as "FR" for "fr-FR"; set in the constructor
    ''' with lang.
    ''' </summary>
    Public slang As String

End Class
