' Forwards changes from the txtEpaisseur text box and from the two color combos,
' UcLibColorComboFrame and UcLibColorComboBg, as this control's own argument-free public events. A
' host form can therefore subscribe here instead of to each child. Listeners must read the changed
' values from the child controls themselves.
Imports LMHypKernelWrp11


Public Class UC2D

    Public Event EpaisseurChanged()
    Public Event SettingFrameChanged()
    Public Event SettingBgChanged()
    Public Event BeginPaletteFrameChanged()
    Public Event EndPaletteFrameChanged()
    Public Event BeginPaletteBgChanged()
    Public Event EndPaletteBgChanged()

    Public Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Kernel"

    ''' <summary>
    ''' Gives the same kernel to both combos, frame first, then Bg.
    ''' </summary>
    Public Sub SetKernel(ByVal kernel As CLMKernel)
        UcLibColorComboFrame.Init(kernel)
        UcLibColorComboBg.Init(kernel)
    End Sub

#End Region


    ''' <summary>
    ''' Fires on every text change, including each keystroke, without parsing or validating the
    ''' text.
    ''' </summary>
    Private Sub txtEpaisseur_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEpaisseur.TextChanged
        RaiseEvent EpaisseurChanged()
    End Sub

#Region "Setting"

    Private Sub UcLibColorComboFrame_SettingChanged() Handles UcLibColorComboFrame.SettingChanged
        RaiseEvent SettingFrameChanged()
    End Sub

    Private Sub UcLibColorComboBg_SettingChanged() Handles UcLibColorComboBg.SettingChanged
        RaiseEvent SettingBgChanged()
    End Sub

#End Region

#Region "Palette"

    ''' <summary>
    ''' Begin and End palette events stay separate for each combo, so listeners can pair each Begin
    ''' with its matching End.
    ''' </summary>
    Private Sub UcLibColorComboFrame_BeginPaletteChanged() Handles UcLibColorComboFrame.BeginPaletteChanged
        RaiseEvent BeginPaletteFrameChanged()
    End Sub

    Private Sub UcLibColorComboBg_BeginPaletteChanged() Handles UcLibColorComboBg.BeginPaletteChanged
        RaiseEvent BeginPaletteBgChanged()
    End Sub

    Private Sub UcLibColorComboFrame_EndPaletteChanged() Handles UcLibColorComboFrame.EndPaletteChanged
        RaiseEvent EndPaletteFrameChanged()
    End Sub

    Private Sub UcLibColorComboBg_EndPaletteChanged() Handles UcLibColorComboBg.EndPaletteChanged
        RaiseEvent EndPaletteBgChanged()
    End Sub

#End Region

End Class
