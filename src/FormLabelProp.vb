' Edits the three text labels of a button (raised, pressed and mouse-over) and shows a live
' preview of each state. On first activation, OnActivated takes the button's three label objects
' into fields and loads their text, position, offsets and style into the controls. It then syncs
' the use-raised checkboxes and repaints, and only after that sets m_blnInitDone. From then on,
' every control handler writes its value into the matching label field and repaints that state's
' preview. The position and style handlers return early until m_blnInitDone is set, so loading the
' controls does not write back through them.
Imports LMUtilRes11
Imports LMWebCreatorKernelRes11.VBHelpers

Public Class FormLabelProp

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The language string must contain a hyphen: "en-US" gives lang "en" and slang "US", while a
    ''' string with no hyphen makes tsz(1) throw IndexOutOfRangeException. The w and h parameters
    ''' are the button's size, later used to lay out the previews.
    ''' </summary>
    Public Sub New(ByRef but As OBJBut, ByVal overenable As Boolean, ByVal plang As String, ByVal w As Integer, ByVal h As Integer)
        MyBase.New()
        InitializeComponent()
        ' The overenable argument decides whether the mouse-over panel can be used at all.
        Me.PanelOver.Enabled = overenable

        m_button = but
        ' The kernel is taken from the button rather than passed in, so the button must already be
        ' attached to one.
        m_kernel = m_button.m_kernel
        m_objW = w
        m_ObjH = h
        Dim tsz As String() = plang.Split("-"c)
        lang = tsz(0)
        slang = tsz(1)
    End Sub

#End Region

#Region " Types "

    ''' <summary>
    ''' Codes stored in a label's textstyle field; each state's three radio buttons map one to one
    ''' onto values 0 to 2.
    ''' </summary>
    Private Const TS_ENGRAVED = 0
    Private Const TS_NONE = 1
    Private Const TS_EMBOSSED = 2
    Private Const TS_MIN = 0
    Private Const TS_MAX = 2

#End Region

#Region " Member "

    ''' <summary>
    ''' Stays False until OnActivated has loaded every control, so change events raised during
    ''' loading are ignored by the guarded handlers.
    ''' </summary>
    Private m_blnInitDone As Boolean = False

    Public m_kernel As LMHypKernelWrp11.CLMKernel

    Public m_button As OBJBut

    ''' <summary>
    ''' The button's size in pixels, as passed to the constructor; SizePanelPreview scales or
    ''' centres the previews from it.
    ''' </summary>
    Public m_objW As Integer

    Public m_ObjH As Integer

    ''' <summary>
    ''' Filled from the button in OnActivated; each is Nothing until the form is first activated.
    ''' </summary>
    Public m_labelUp As OBJBut.Label
    Public m_labelDown As OBJBut.Label
    Public m_labelOver As OBJBut.Label

    Public lang As String
    Public slang As String

#End Region

#Region " Private Methods "

    ' Text and preview update 
    Private Sub UpdatePreviewRaised()
        ' Invalidate followed by Update forces the paint to run now rather than at the next idle
        ' message. Raised changes repaint all three previews, while pressed and over changes
        ' repaint only their own.
        Me.PanelPreviewRaised.Invalidate()
        Me.PanelPreviewRaised.Update()
        UpdatePreviewPressed()
        UpdatePreviewOver()

    End Sub

    Private Sub UpdatePreviewPressed()
        Me.PanelPreviewPressed.Invalidate()
        Me.PanelPreviewPressed.Update()

    End Sub

    Private Sub UpdatePreviewOver()
        Me.PanelPreviewOver.Invalidate()
        Me.PanelPreviewOver.Update()
    End Sub

    Private Sub SizePanelPreview(ByVal PanelBackPreview As Panel, ByRef PanelPreview As Panel)
        Dim l As Integer, t As Integer, w As Integer, h As Integer
        ' The usable area is 4 pixels smaller than the back panel in each dimension.
        Dim destwidth As Integer = PanelBackPreview.Width - 4
        Dim destheight As Integer = PanelBackPreview.Height - 4
        ' When the button fits, it is drawn at its own size and centred. Example: a 104x84 back
        ' panel gives a 100x80 area, and a 61x40 button gets l = Int(39/2) = 19 and t = 20,
        ' because Int rounds the floating division down. When the button is too wide or too tall,
        ' GetBestFitRect supplies the rectangle.
        If m_objW > destwidth Or m_ObjH > destheight Then
            GetBestFitRect(m_objW, m_ObjH, destwidth, destheight, l, t, w, h)
        Else
            w = m_objW
            h = m_ObjH
            l = Int((destwidth - w) / 2)
            t = Int((destheight - h) / 2)
        End If
        PanelPreview.Left = l
        PanelPreview.Top = t
        PanelPreview.Width = w
        PanelPreview.Height = h


    End Sub

    Private Sub PanelPreviewRaised_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelPreviewRaised.Paint
        If Me.m_button Is Nothing Then Return
        ' The preview panel is resized on every paint, so it follows any change in the back
        ' panel's size.
        SizePanelPreview(PanelBackPreviewRaised, PanelPreviewRaised)
        m_button.DrawNotPress(e.Graphics, 0, 0, PanelPreviewRaised.Width, PanelPreviewRaised.Height, True)
    End Sub

    Private Sub PanelPreviewPressed_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelPreviewPressed.Paint
        If Me.m_button Is Nothing Then Return
        SizePanelPreview(PanelBackPreviewPressed, PanelPreviewPressed)
        m_button.DrawPress(e.Graphics, 0, 0, PanelPreviewPressed.Width, PanelPreviewPressed.Height, True)
    End Sub

    Private Sub PanelPreviewOver_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelPreviewOver.Paint
        If Me.m_button Is Nothing Then Return
        ' A disabled over-preview panel is left blank instead of being drawn.
        If Me.PanelPreviewOver.Enabled = False Then Return
        SizePanelPreview(PanelBackPreviewOver, PanelPreviewOver)
        m_button.DrawOver(e.Graphics, 0, 0, PanelPreviewOver.Width, PanelPreviewOver.Height, True)
    End Sub

    ''' <summary>
    ''' This handler has no init guard, so it also runs while OnActivated fills txtRaised. At that
    ''' point it only writes the label's own text back.
    ''' </summary>
    Private Sub txtButTextRaised_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRaised.TextChanged
        m_labelUp.text = Me.txtRaised.Text
        Me.UpdatePreviewRaised()
    End Sub

    ' Font choosing section
    Private Sub ButLabelRaisedFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButLabelRaisedFont.Click
        ' The chosen font is applied to the raised label object; the preview is repainted whether
        ' or not a font was picked.
        ChooseFontStr(m_kernel, Me.Handle, lang, slang, Me.m_labelUp)
        Me.UpdatePreviewRaised()
    End Sub

    Private Sub lmTextPosRaised_PositionChanged() Handles LmTextPosRaised.PositionChanged
        If Me.m_blnInitDone = False Then Return
        m_labelUp.position = Me.LmTextPosRaised.Position
        Me.UpdatePreviewRaised()
    End Sub

    ' Style choosing section
    Private Sub radEngravedRaised_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radEngravedRaised.CheckedChanged
        ' CheckedChanged fires both for the radio that is unchecked and for the one that becomes
        ' checked. Each of the three handlers therefore reads all three radios, and the one now
        ' checked decides the style. If none is checked, textstyle keeps its old value.
        If Me.m_blnInitDone = False Then Return
        If radEngravedRaised.Checked Then
            m_labelUp.textstyle = TS_ENGRAVED
        End If
        If radNoneRaised.Checked Then
            m_labelUp.textstyle = TS_NONE
        End If
        If radEmbossedRaised.Checked Then
            m_labelUp.textstyle = TS_EMBOSSED
        End If
        Me.UpdatePreviewRaised()
    End Sub

    Private Sub radNoneRaised_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNoneRaised.CheckedChanged
        ' Same logic as the engraved handler, so any of the three events leaves textstyle matching
        ' whichever radio is checked.
        If Me.m_blnInitDone = False Then Return
        If radEngravedRaised.Checked Then
            m_labelUp.textstyle = TS_ENGRAVED
        End If
        If radNoneRaised.Checked Then
            m_labelUp.textstyle = TS_NONE
        End If
        If radEmbossedRaised.Checked Then
            m_labelUp.textstyle = TS_EMBOSSED
        End If
        Me.UpdatePreviewRaised()
    End Sub

    Private Sub radEmbossedRaised_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radEmbossedRaised.CheckedChanged
        ' Same three-way check as the other raised style handlers.
        If Me.m_blnInitDone = False Then Return
        If radEngravedRaised.Checked Then
            m_labelUp.textstyle = TS_ENGRAVED
        End If
        If radNoneRaised.Checked Then
            m_labelUp.textstyle = TS_NONE
        End If
        If radEmbossedRaised.Checked Then
            m_labelUp.textstyle = TS_EMBOSSED
        End If
        Me.UpdatePreviewRaised()
    End Sub

    ' Text handling section
    Private Sub txtButTextPressed_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPressed.TextChanged
        ' OnActivated assigns m_labelDown before setting txtPressed.Text, so when this fires
        ' during loading, the label field is already present.
        m_labelDown.text = Me.txtPressed.Text
        Me.UpdatePreviewPressed()
    End Sub

    ' Font choosing section
    Private Sub ButLabelPressedFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButLabelPressedFont.Click
        ChooseFontStr(m_kernel, Me.Handle, lang, slang, Me.m_labelDown)
        Me.UpdatePreviewPressed()
    End Sub

    Private Sub LmTextPosPressed_PositionChanged() Handles LmTextPosPressed.PositionChanged
        ' Guarded so that setting LmTextPosPressed.Position in OnActivated does not write the
        ' position back and repaint early.
        If Me.m_blnInitDone = False Then Return
        m_labelDown.position = Me.LmTextPosPressed.Position
        Me.UpdatePreviewPressed()

    End Sub

    ' Style choosing section
    Private Sub radEngravedPressed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radEngravedPressed.CheckedChanged
        ' Reads all three pressed radios for the same reason as the raised style handlers.
        If Me.m_blnInitDone = False Then Return
        If radEngravedPressed.Checked Then
            m_labelDown.textstyle = TS_ENGRAVED
        End If
        If radNonePressed.Checked Then
            m_labelDown.textstyle = TS_NONE
        End If
        If radEmbossedPressed.Checked Then
            m_labelDown.textstyle = TS_EMBOSSED
        End If
        Me.UpdatePreviewPressed()
    End Sub

    Private Sub radNonePressed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNonePressed.CheckedChanged
        If Me.m_blnInitDone = False Then Return
        If radEngravedPressed.Checked Then
            m_labelDown.textstyle = TS_ENGRAVED
        End If
        If radNonePressed.Checked Then
            m_labelDown.textstyle = TS_NONE
        End If
        If radEmbossedPressed.Checked Then
            m_labelDown.textstyle = TS_EMBOSSED
        End If
        Me.UpdatePreviewPressed()
    End Sub

    Private Sub radEmbossedPressed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radEmbossedPressed.CheckedChanged
        If Me.m_blnInitDone = False Then Return
        If radEngravedPressed.Checked Then
            m_labelDown.textstyle = TS_ENGRAVED
        End If
        If radNonePressed.Checked Then
            m_labelDown.textstyle = TS_NONE
        End If
        If radEmbossedPressed.Checked Then
            m_labelDown.textstyle = TS_EMBOSSED
        End If
        Me.UpdatePreviewPressed()
    End Sub

    Private Sub txtLeftPressed_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLeftPressed.TextChanged
        Try
            ' CInt throws on empty or non-numeric text, such as "" or "-" while a negative number
            ' is still being typed. The error is swallowed and dx keeps its previous value.
            ' Decimal input is rounded: "3.5" becomes 4 and "2.5" becomes 2.
            m_labelDown.dx = CInt(Me.txtLeftPressed.Text)
        Catch
        End Try
        Me.UpdatePreviewPressed()
    End Sub

    Private Sub txtTopPressed_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTopPressed.TextChanged
        Try
            ' Same parsing rules as the left offset: invalid text leaves dy unchanged, but the
            ' preview is still repainted.
            m_labelDown.dy = CInt(Me.txtTopPressed.Text)
        Catch
        End Try
        Me.UpdatePreviewPressed()
    End Sub

    ' Text handling section
    Private Sub txtButTextOver_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOver.TextChanged
        ' Like the other text handlers, this runs during loading, after m_labelOver has been
        ' assigned.
        m_labelOver.text = Me.txtOver.Text
        Me.UpdatePreviewOver()
    End Sub

    ' Font choosing section
    Private Sub ButLabelOverFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButLabelOverFont.Click
        ChooseFontStr(m_kernel, Me.Handle, lang, slang, Me.m_labelOver)
        Me.UpdatePreviewOver()
    End Sub

    Private Sub LmTextPosOver_PositionChanged() Handles LmTextPosOver.PositionChanged
        ' Ignored until loading is finished, like the other position handlers.
        If Me.m_blnInitDone = False Then Return
        m_labelOver.position = Me.LmTextPosOver.Position
        Me.UpdatePreviewOver()
    End Sub

    ' Style choosing section
    Private Sub radEngravedOver_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radEngravedOver.CheckedChanged
        ' Reads all three over radios so that whichever one is now checked sets the style.
        If Me.m_blnInitDone = False Then Return
        If radEngravedOver.Checked Then
            m_labelOver.textstyle = TS_ENGRAVED
        End If
        If radNoneOver.Checked Then
            m_labelOver.textstyle = TS_NONE
        End If
        If radEmbossedOver.Checked Then
            m_labelOver.textstyle = TS_EMBOSSED
        End If
        Me.UpdatePreviewOver()
    End Sub

    Private Sub radNoneOver_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radNoneOver.CheckedChanged
        If Me.m_blnInitDone = False Then Return
        If radEngravedOver.Checked Then
            m_labelOver.textstyle = TS_ENGRAVED
        End If
        If radNoneOver.Checked Then
            m_labelOver.textstyle = TS_NONE
        End If
        If radEmbossedOver.Checked Then
            m_labelOver.textstyle = TS_EMBOSSED
        End If
        Me.UpdatePreviewOver()
    End Sub

    Private Sub radEmbossedOver_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radEmbossedOver.CheckedChanged
        If Me.m_blnInitDone = False Then Return
        If radEngravedOver.Checked Then
            m_labelOver.textstyle = TS_ENGRAVED
        End If
        If radNoneOver.Checked Then
            m_labelOver.textstyle = TS_NONE
        End If
        If radEmbossedOver.Checked Then
            m_labelOver.textstyle = TS_EMBOSSED
        End If
        Me.UpdatePreviewOver()
    End Sub

    Private Sub txtLeftOver_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLeftOver.TextChanged
        Try
            ' Non-numeric text is ignored and dx keeps its last valid value.
            m_labelOver.dx = CInt(Me.txtLeftOver.Text)
        Catch
        End Try
        Me.UpdatePreviewOver()
    End Sub

    Private Sub txtTopOver_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTopOver.TextChanged
        Try
            ' Non-numeric text is ignored and dy keeps its last valid value.
            m_labelOver.dy = CInt(Me.txtTopOver.Text)
        Catch
        End Try
        Me.UpdatePreviewOver()
    End Sub

#Region " Use settings handling  "

    Private Sub PressCheckUseRaiseText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PressCheckUseRaisedText.CheckedChanged
        ' The flag is stored directly on the button. Checking the box disables the panel that
        ' holds the pressed-state text controls.
        m_button.m_DownUseTxtUpText = Me.PressCheckUseRaisedText.Checked
        Me.PressPanTxtRaisedText.Enabled = Not Me.PressCheckUseRaisedText.Checked
        UpdatePreviewPressed()
    End Sub

    Private Sub PressCheckUseRaisedTextSettings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PressCheckUseRaisedTextSettings.CheckedChanged
        ' Checking this box disables the pressed-state settings panel.
        m_button.m_DownUseTxtUpSetting = Me.PressCheckUseRaisedTextSettings.Checked
        Me.PressPanTxtRaisedSetting.Enabled = Not Me.PressCheckUseRaisedTextSettings.Checked
        UpdatePreviewPressed()
    End Sub

    Private Sub OverCheckUseRaiseText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OverCheckUseRaisedText.CheckedChanged
        ' Checking this box disables the mouse-over text panel.
        m_button.m_OverUseTxtUpText = Me.OverCheckUseRaisedText.Checked
        Me.OverPanTxtRaisedText.Enabled = Not Me.OverCheckUseRaisedText.Checked
        UpdatePreviewOver()
    End Sub

    Private Sub OverCheckUseRaiseSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OverCheckUseRaisedTextSettings.CheckedChanged
        ' Checking this box disables the mouse-over settings panel.
        m_button.m_OverUseTxtUpSetting = Me.OverCheckUseRaisedTextSettings.Checked
        Me.OverPanTxtRaisedSetting.Enabled = Not Me.OverCheckUseRaisedTextSettings.Checked
        UpdatePreviewOver()
    End Sub

    ''' <summary>
    ''' Sets each panel's Enabled explicitly, because CheckedChanged does not fire when the checkbox
    ''' already holds the button's value. If the value does change, the handlers run as well and
    ''' write the same flag back.
    ''' </summary>
    Private Sub InitializeControlStates()

        PressCheckUseRaisedText.Checked = m_button.m_DownUseTxtUpText
        PressPanTxtRaisedText.Enabled = Not PressCheckUseRaisedText.Checked
        PressCheckUseRaisedTextSettings.Checked = m_button.m_DownUseTxtUpSetting
        PressPanTxtRaisedSetting.Enabled = Not PressCheckUseRaisedTextSettings.Checked

        OverCheckUseRaisedText.Checked = m_button.m_OverUseTxtUpText
        OverPanTxtRaisedText.Enabled = Not OverCheckUseRaisedText.Checked
        OverCheckUseRaisedTextSettings.Checked = m_button.m_OverUseTxtUpSetting
        OverPanTxtRaisedSetting.Enabled = Not OverCheckUseRaisedTextSettings.Checked

    End Sub
#End Region

#End Region

#Region " Overidden Methods "

    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)

        ' Activation happens every time the form regains focus, but loading is done only once.
        If Me.m_blnInitDone = True Then Return

        m_labelUp = m_button.m_labelup
        Me.txtRaised.Text = m_button.m_labelup.text

        ' The stored position is an integer cast to the control's TextPostype enumeration.
        Me.LmTextPosRaised.Position = CType(m_labelUp.position, TextPostype)

        ' A textstyle outside 0 to 2 matches no case and leaves the raised radios as they were.
        ' The radios are set while m_blnInitDone is still False, so their handlers do not change
        ' textstyle.
        Select Case m_labelUp.textstyle
            Case TS_ENGRAVED ' Engraved
                radEngravedRaised.Checked = True
                radEmbossedRaised.Checked = False
                radNoneRaised.Checked = False
            Case TS_NONE ' None
                radEngravedRaised.Checked = False
                radEmbossedRaised.Checked = False
                radNoneRaised.Checked = True
            Case TS_EMBOSSED ' Embossed
                radEngravedRaised.Checked = False
                radEmbossedRaised.Checked = True
                radNoneRaised.Checked = False
        End Select


        ' The pressed label also loads its dx and dy offsets; the raised label has no offset
        ' fields on this form.
        m_labelDown = m_button.m_labeldn
        Me.txtPressed.Text = m_labelDown.text
        Me.LmTextPosPressed.Position = CType(m_labelDown.position, TextPostype)
        Me.txtLeftPressed.Text = CStr(m_labelDown.dx)
        Me.txtTopPressed.Text = CStr(m_labelDown.dy)
        ' Mirrors the raised style selection for the pressed radios.
        Select Case m_labelDown.textstyle
            Case TS_ENGRAVED ' Engraved
                radEngravedPressed.Checked = True
                radEmbossedPressed.Checked = False
                radNonePressed.Checked = False
            Case TS_NONE ' None
                radEngravedPressed.Checked = False
                radEmbossedPressed.Checked = False
                radNonePressed.Checked = True
            Case TS_EMBOSSED ' Embossed
                radEngravedPressed.Checked = False
                radEmbossedPressed.Checked = True
                radNonePressed.Checked = False
        End Select

        m_labelOver = m_button.m_labelover
        Me.txtOver.Text = m_labelOver.text
        Me.LmTextPosOver.Position = CType(m_labelOver.position, TextPostype)
        Me.txtLeftOver.Text = CStr(m_labelOver.dx)
        Me.txtTopOver.Text = CStr(m_labelOver.dy)
        ' Mirrors the raised style selection for the over radios.
        Select Case m_labelOver.textstyle
            Case TS_ENGRAVED ' Engraved
                radEngravedOver.Checked = True
                radEmbossedOver.Checked = False
                radNoneOver.Checked = False
            Case TS_NONE ' None
                radEngravedOver.Checked = False
                radEmbossedOver.Checked = False
                radNoneOver.Checked = True
            Case TS_EMBOSSED ' Embossed
                radEngravedOver.Checked = False
                radEmbossedOver.Checked = True
                radNoneOver.Checked = False
        End Select
        ' Syncs the checkboxes only after all three labels are loaded, because their handlers
        ' repaint previews that read the label fields.
        InitializeControlStates()
        ' The raised update already repaints all three previews, so the two calls that follow
        ' repaint pressed and over a second time.
        UpdatePreviewRaised()
        UpdatePreviewPressed()
        UpdatePreviewOver()


        ' Set last so that every event raised while loading is ignored by the guarded handlers.
        Me.m_blnInitDone = True
    End Sub

#End Region
End Class
