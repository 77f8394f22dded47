' Stand-in for the editor's colour chooser and mask dialog (LMWebCreatorKernelRes11). The editor
' itself is not part of this repository.
Imports LMHypKernelWrp11
Imports LMWebCreatorCommon.Context.Pages

Namespace LMWebCreatorKernelRes11
    ''' <summary>
    ''' A colour chooser: the kernel's global colours, the current direct colour and "Other...", which
    ''' picks any colour as "ARGB:AARRGGBB". Setting Couleur from code raises nothing.
    ''' </summary>
    Public Class UCLibColorCombo
        Inherits UserControl

        Public Event SettingChanged()
        Public Event BeginPaletteChanged()
        Public Event EndPaletteChanged()

        ' Set by the designer; only the offsets are used, for the layout.
        Public CheckBoxTrans As Boolean
        Public HideTrans As Boolean
        Public ComboOffsetX As Integer
        Public LabelOffsetX As Integer

        Private Const OtherColor As String = "Other..."
        Private m_kernel As CLMKernel
        Private m_couleur As String = "GlobalColor1"
        Private m_filling As Boolean
        Private lblText As New Label With {.TextAlign = ContentAlignment.MiddleLeft}
        Private WithEvents cboColor As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .DrawMode = DrawMode.OwnerDrawFixed}
        Private WithEvents butPalette As New Button With {.Text = "..."}

        Public Sub New()
            Controls.Add(lblText)
            Controls.Add(cboColor)
            Controls.Add(butPalette)
        End Sub

        Public Sub Init(ByVal kernel As CLMKernel)
            m_kernel = kernel
            RefreshColors()
        End Sub

        Public Property Couleur As String
            Get
                Return m_couleur
            End Get
            Set(ByVal value As String)
                m_couleur = value
                RefreshColors()
            End Set
        End Property

        ''' <summary>
        ''' Hides the palette button.
        ''' </summary>
        Public Property NoPalette As Boolean
            Get
                Return Not butPalette.Visible
            End Get
            Set(ByVal value As Boolean)
                butPalette.Visible = Not value
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            lblText.Text = Text
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim right As Integer = If(NoPalette, Width, Width - 28)
            lblText.SetBounds(LabelOffsetX, 0, Math.Max(0, ComboOffsetX - LabelOffsetX), Height)
            cboColor.SetBounds(ComboOffsetX, 0, Math.Max(20, right - ComboOffsetX), Height)
            butPalette.SetBounds(Width - 26, 0, 26, Height)
        End Sub

        ''' <summary>
        ''' Reloads the palette colours of the kernel.
        ''' </summary>
        Public Sub RefreshColors()
            m_filling = True
            cboColor.Items.Clear()
            If m_kernel IsNot Nothing Then
                For i As Integer = 1 To m_kernel.GlobalColors.Count
                    cboColor.Items.Add("GlobalColor" & i)
                Next
            End If
            If Not cboColor.Items.Contains(m_couleur) Then cboColor.Items.Add(m_couleur)
            cboColor.Items.Add(OtherColor)
            cboColor.SelectedItem = m_couleur
            m_filling = False
            cboColor.Invalidate()
        End Sub

        Private Function GetColor(ByVal name As String) As Color
            Dim transparence As Double
            Dim r, g, b, nat As Integer
            If m_kernel Is Nothing Then Return Color.Transparent
            m_kernel.FindColorInPalette(name, transparence, r, g, b, nat)
            Return Color.FromArgb(CInt(transparence * 255), r, g, b)
        End Function

        Private Sub cboColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboColor.SelectedIndexChanged
            If m_filling Then Return
            Dim choice As String = CStr(cboColor.SelectedItem)
            If choice = OtherColor Then
                Using dlg As New ColorDialog With {.Color = GetColor(m_couleur)}
                    If dlg.ShowDialog(Me) <> DialogResult.OK Then
                        RefreshColors()
                        Return
                    End If
                    choice = "ARGB:" & dlg.Color.ToArgb().ToString("X8")
                End Using
            End If
            Couleur = choice
            RaiseEvent SettingChanged()
        End Sub

        Private Sub cboColor_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cboColor.DrawItem
            e.DrawBackground()
            If e.Index < 0 Then Return
            Dim name As String = CStr(cboColor.Items(e.Index))
            If name <> OtherColor Then
                Using br As New SolidBrush(GetColor(name))
                    e.Graphics.FillRectangle(br, e.Bounds.X + 2, e.Bounds.Y + 2, 20, e.Bounds.Height - 4)
                End Using
                e.Graphics.DrawRectangle(Pens.Gray, e.Bounds.X + 2, e.Bounds.Y + 2, 20, e.Bounds.Height - 4)
            End If
            TextRenderer.DrawText(e.Graphics, name, e.Font, New Point(e.Bounds.X + 26, e.Bounds.Y + 1), e.ForeColor)
        End Sub

        ''' <summary>
        ''' Changes the chosen global colour in the kernel's palette.
        ''' </summary>
        Private Sub butPalette_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butPalette.Click
            Dim transparence As Double
            Dim r, g, b, nat As Integer
            If m_kernel Is Nothing Then Return
            m_kernel.FindColorInPalette(m_couleur, transparence, r, g, b, nat)
            If nat = 0 Then Return
            Using dlg As New ColorDialog With {.Color = Color.FromArgb(r, g, b)}
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                RaiseEvent BeginPaletteChanged()
                m_kernel.GlobalColors(CInt(m_couleur.Substring(11)) - 1) = dlg.Color
                RefreshColors()
                RaiseEvent EndPaletteChanged()
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' The mask dialog: a source image and its masks, each a grey-level image and a colour.
    ''' </summary>
    Public Class FormMaskAdmin
        Inherits Form

        Private m_kernel As CLMKernel
        Private m_masks As New List(Of CMask)
        Private lblSource As New Label With {.Text = "Source", .Bounds = New Rectangle(10, 13, 50, 16)}
        Private txtSource As New TextBox With {.Bounds = New Rectangle(60, 10, 250, 22)}
        Private WithEvents butSource As New Button With {.Text = "...", .Bounds = New Rectangle(315, 9, 30, 24)}
        Private WithEvents lstMasks As New ListBox With {.Bounds = New Rectangle(10, 40, 335, 120)}
        Private WithEvents cboColor As New UCLibColorCombo With {.Bounds = New Rectangle(10, 168, 200, 22), .NoPalette = True}
        Private WithEvents butAdd As New Button With {.Text = "Add...", .Bounds = New Rectangle(215, 166, 63, 24)}
        Private WithEvents butRemove As New Button With {.Text = "Remove", .Bounds = New Rectangle(282, 166, 63, 24)}
        Private butOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Bounds = New Rectangle(190, 205, 75, 25)}
        Private butCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Bounds = New Rectangle(270, 205, 75, 25)}

        Public Sub New()
            Text = "Masks"
            ClientSize = New Size(355, 240)
            FormBorderStyle = FormBorderStyle.FixedDialog
            AcceptButton = butOk
            CancelButton = butCancel
            Controls.AddRange(New Control() {lblSource, txtSource, butSource, lstMasks, cboColor, butAdd, butRemove, butOk, butCancel})
        End Sub

        Public Sub Init(ByVal kernel As CLMKernel)
            m_kernel = kernel
            cboColor.Init(kernel)
        End Sub

        Public Property Source As String
            Get
                Return txtSource.Text
            End Get
            Set(ByVal value As String)
                txtSource.Text = value
            End Set
        End Property

        Public Sub PushMask(ByVal color As String, ByVal file As String)
            Dim mask As New CMask
            mask.filename = file
            mask.maskcolor.name = color
            m_masks.Add(mask)
            lstMasks.Items.Add(color & "  " & file)
        End Sub

        Public Function GetMaskCount() As Integer
            Return m_masks.Count
        End Function

        Public Sub GetMask(ByVal index As Integer, ByRef color As String, ByRef file As String)
            color = m_masks(index).maskcolor.name
            file = m_masks(index).filename
        End Sub

        Private Function ChooseImage(ByVal current As String) As String
            Dim chooser As New ClassOpenFile
            chooser.m_kernel = m_kernel
            Return chooser.GetImageFile(Me, current, True)
        End Function

        Private Sub butSource_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butSource.Click
            Dim file As String = ChooseImage(Source)
            If file <> "" Then Source = file
        End Sub

        Private Sub butAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butAdd.Click
            Dim file As String = ChooseImage("")
            If file <> "" Then PushMask(cboColor.Couleur, file)
        End Sub

        Private Sub butRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butRemove.Click
            If lstMasks.SelectedIndex < 0 Then Return
            m_masks.RemoveAt(lstMasks.SelectedIndex)
            lstMasks.Items.RemoveAt(lstMasks.SelectedIndex)
        End Sub

        Private Sub lstMasks_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstMasks.SelectedIndexChanged
            If lstMasks.SelectedIndex >= 0 Then cboColor.Couleur = m_masks(lstMasks.SelectedIndex).maskcolor.name
        End Sub

        ''' <summary>
        ''' A colour chosen while a mask is selected becomes that mask's colour.
        ''' </summary>
        Private Sub cboColor_SettingChanged() Handles cboColor.SettingChanged
            Dim index As Integer = lstMasks.SelectedIndex
            If index < 0 Then Return
            m_masks(index).maskcolor.name = cboColor.Couleur
            lstMasks.Items(index) = cboColor.Couleur & "  " & m_masks(index).filename
        End Sub
    End Class
End Namespace
