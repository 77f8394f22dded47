' Stand-in for the editor's button library (LMWebCreatorButtonLibRes11): ready-made button designs.
' The editor itself is not part of this repository. A design is an image file "TT_NN_NN_name.src"
' (TT 01: standard, 02: pictogram) in the folder ButtonLib, with its masks "TT_NN_NN_name_1.png",
' "..._2.png" beside it; the raised, pressed and over states use it with the two chosen colours.
Imports LMHypKernelWrp11
Imports LMWebCreatorKernelRes11

Namespace LMWebCreatorButtonLibRes11
    Public Class Mask
        Public Filename As String
        Public Color As String
    End Class

    ''' <summary>
    ''' A source image and its masks; Masks is read from 1.
    ''' </summary>
    Public Class SrcMask
        Public Filename As String
        Public Masks As New Collection
    End Class

    Public Class LibButton
        Public Description As String
        Public Raise As SrcMask
        Public Press As SrcMask
        Public Over As SrcMask
    End Class

    Public Class UCLibButton
        Inherits UserControl

        Public Event ButtonDesignSetStd()
        Public Event ButtonDesignSetPicto()
        Public Event UndoMarkBegin()
        Public Event UndoMarkEnd()
        Public Event BeforeUpdateButton()
        Public Event ObjectSizeChanged()
        Public Event UpdatePreview()

        ''' <summary>
        ''' The chosen design with its colours.
        ''' </summary>
        Public m_button As New LibButton

        Private m_folder As String
        Private m_designs As New List(Of String)
        Private m_filling As Boolean
        ' The mode that the list shows.
        Private m_picto As Boolean
        Private WithEvents radStandard As New RadioButton With {.Text = "Standard", .Bounds = New Rectangle(0, 0, 100, 22), .Checked = True}
        Private WithEvents radPicto As New RadioButton With {.Text = "Pictogram", .Bounds = New Rectangle(105, 0, 100, 22)}
        Private WithEvents lstDesigns As New ListBox With {.Bounds = New Rectangle(0, 26, 300, 80), .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
        Private WithEvents cboColor1 As New UCLibColorCombo With {.Text = "Colour 1", .ComboOffsetX = 64, .NoPalette = True, .Bounds = New Rectangle(0, 112, 300, 22), .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
        Private WithEvents cboColor2 As New UCLibColorCombo With {.Text = "Colour 2", .ComboOffsetX = 64, .NoPalette = True, .Bounds = New Rectangle(0, 138, 300, 22), .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}

        Public Sub New()
            Size = New Size(300, 162)
            cboColor2.Couleur = "GlobalColor2"
            Controls.AddRange(New Control() {radStandard, radPicto, lstDesigns, cboColor1, cboColor2})
        End Sub

        ''' <summary>
        ''' Reads the designs of the folder ButtonLib in startupFolder and chooses the first standard
        ''' design.
        ''' </summary>
        Public Sub Init(ByVal kernel As CLMKernel, ByVal startupFolder As String)
            m_folder = Path.Combine(CLMKernel.Native(startupFolder), "ButtonLib")
            cboColor1.Init(kernel)
            cboColor2.Init(kernel)
            FillDesigns()
            UpdateButtonFromCombo()
        End Sub

        Public Function IsLibButtonPicto() As Boolean
            Return m_picto
        End Function

        Private Sub SetMode(ByVal picto As Boolean)
            m_filling = True
            radPicto.Checked = picto
            radStandard.Checked = Not picto
            m_filling = False
            If picto <> m_picto Then
                m_picto = picto
                FillDesigns()
            End If
        End Sub

        ' Lists the designs of the current mode and selects the first.
        Private Sub FillDesigns()
            m_filling = True
            m_designs.Clear()
            lstDesigns.Items.Clear()
            If Directory.Exists(m_folder) Then
                For Each file As String In Directory.GetFiles(m_folder, If(m_picto, "02_*.src", "01_*.src")).OrderBy(Function(f) f)
                    m_designs.Add(file)
                    lstDesigns.Items.Add(Path.GetFileNameWithoutExtension(file).Substring(9))
                Next
            End If
            If m_designs.Count > 0 Then lstDesigns.SelectedIndex = 0
            m_filling = False
        End Sub

        Private Function MakeSrcMask(ByVal src As String) As SrcMask
            Dim colors() As String = {cboColor1.Couleur, cboColor2.Couleur}
            Dim srcmask As New SrcMask
            srcmask.Filename = src
            Dim files() As String = Directory.GetFiles(m_folder, Path.GetFileNameWithoutExtension(src) & "_*.png").OrderBy(Function(f) f).ToArray()
            For i As Integer = 0 To files.Length - 1
                Dim m As New Mask
                m.Filename = files(i)
                m.Color = colors(Math.Min(i, 1))
                srcmask.Masks.Add(m)
            Next
            Return srcmask
        End Function

        ''' <summary>
        ''' Rebuilds m_button from the chosen design and colours.
        ''' </summary>
        Public Sub UpdateButtonFromCombo()
            If lstDesigns.SelectedIndex < 0 Then Return
            Dim src As String = m_designs(lstDesigns.SelectedIndex)
            m_button = New LibButton
            m_button.Description = CStr(lstDesigns.SelectedItem)
            m_button.Raise = MakeSrcMask(src)
            m_button.Press = MakeSrcMask(src)
            m_button.Over = MakeSrcMask(src)
        End Sub

        Public Function GetLibBouton() As LibButton
            Return m_button
        End Function

        ''' <summary>
        ''' Shows a saved design: its mode, the design of that file name and its mask colours. A
        ''' design without a source keeps the current choice.
        ''' </summary>
        Public Sub SetLibBouton(ByVal lb As LibButton)
            If lb.Raise Is Nothing OrElse lb.Raise.Filename Is Nothing OrElse lb.Raise.Filename = "" Then Return
            Dim name As String = Path.GetFileName(CLMKernel.Native(lb.Raise.Filename))
            SetMode(name.StartsWith("02_"))
            m_filling = True
            lstDesigns.SelectedIndex = m_designs.FindIndex(Function(f) Path.GetFileName(f) = name)
            If lb.Raise.Masks.Count >= 1 Then cboColor1.Couleur = lb.Raise.Masks(1).Color
            If lb.Raise.Masks.Count >= 2 Then cboColor2.Couleur = lb.Raise.Masks(2).Color
            m_filling = False
            m_button = lb
        End Sub

        ' A choice by the user: the button takes the design as one undo step.
        Private Sub ApplyChoice(ByVal designchanged As Boolean)
            RaiseEvent UndoMarkBegin()
            RaiseEvent BeforeUpdateButton()
            UpdateButtonFromCombo()
            If designchanged Then RaiseEvent ObjectSizeChanged()
            RaiseEvent UpdatePreview()
            RaiseEvent UndoMarkEnd()
        End Sub

        ''' <summary>
        ''' Switches to the standard designs. Called with no sender it only shows the mode; a click
        ''' by the user also chooses the first design of the mode.
        ''' </summary>
        Public Sub radStandard_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radStandard.CheckedChanged
            If m_filling Or Not (sender Is Nothing Or radStandard.Checked) Then Return
            SetMode(False)
            RaiseEvent ButtonDesignSetStd()
            If sender IsNot Nothing Then ApplyChoice(True)
        End Sub

        Public Sub radPicto_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radPicto.CheckedChanged
            If m_filling Or Not (sender Is Nothing Or radPicto.Checked) Then Return
            SetMode(True)
            RaiseEvent ButtonDesignSetPicto()
            If sender IsNot Nothing Then ApplyChoice(True)
        End Sub

        Private Sub lstDesigns_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstDesigns.SelectedIndexChanged
            If Not m_filling And lstDesigns.SelectedIndex >= 0 Then ApplyChoice(True)
        End Sub

        Private Sub cboColor_SettingChanged() Handles cboColor1.SettingChanged, cboColor2.SettingChanged
            If Not m_filling Then ApplyChoice(False)
        End Sub
    End Class
End Namespace
