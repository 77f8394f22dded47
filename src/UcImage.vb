' User control that relays its inner controls to the host as parameterless public events. Each
' color combo's setting and palette events, the file-name box's text changes and the three
' buttons' clicks each raise their own event. SetKernel hands one kernel to both combos' Init.
Option Strict Off
Option Explicit On

Imports LMHypKernelWrp11
Imports LMWebCreatorKernelRes11
Imports LMUtilRes11.LMUtil
Imports vb = Microsoft.VisualBasic
Imports LMUtilRes11
Public Class UCImage
    ''' <summary>
    ''' The events carry no arguments, so a host learns only which inner control fired, not any new
    ''' value.
    ''' </summary>
    Public Event FNTextChanged()
    Public Event Setting1Changed()
    Public Event Setting2Changed()
    Public Event FNClick()
    Public Event MaskClick()
    Public Event DelClick()
    ''' <summary>
    ''' The 1 and 2 suffixes map to UcLibColorCombo1 and UcLibColorCombo2.
    ''' </summary>
    Public Event BeginPalette1Changed()
    Public Event BeginPalette2Changed()
    Public Event EndPalette1Changed()
    Public Event EndPalette2Changed()


    Public Sub New()
        MyBase.New()

        'Cet appel est requis par le Concepteur Windows Form.
        InitializeComponent()

        ' This runs after InitializeComponent, so it overrides any visibility the designer set for
        ' butMask.
        butMask.Visible = True

    End Sub

    ''' <summary>
    ''' Both combos receive the same kernel object.
    ''' </summary>
    Public Sub SetKernel(ByVal kernel As CLMKernel)
        UcLibColorCombo1.Init(kernel)
        UcLibColorCombo2.Init(kernel)
    End Sub

    Private Sub UcLibColorCombo1_SettingChanged() Handles UcLibColorCombo1.SettingChanged
        RaiseEvent Setting1Changed()
    End Sub

    Private Sub UcLibColorCombo2_SettingChanged() Handles UcLibColorCombo2.SettingChanged
        RaiseEvent Setting2Changed()
    End Sub

    Private Sub butFNSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butFNSel.Click
        RaiseEvent FNClick()

    End Sub

    Private Sub butDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butDel.Click
        RaiseEvent DelClick()
    End Sub

    Private Sub butMask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butMask.Click
        RaiseEvent MaskClick()
    End Sub

    ''' <summary>
    ''' Relaxed delegate conversion lets this parameterless handler handle TextChanged.
    ''' </summary>
    Private Sub txtFN_TextChanged() Handles txtFN.TextChanged
        RaiseEvent FNTextChanged()
    End Sub

    Private Sub UcLibColorCombo1_BeginPaletteChanged() Handles UcLibColorCombo1.BeginPaletteChanged
        RaiseEvent BeginPalette1Changed()
    End Sub

    Private Sub UcLibColorCombo2_BeginPaletteChanged() Handles UcLibColorCombo2.BeginPaletteChanged
        RaiseEvent BeginPalette2Changed()
    End Sub

    Private Sub UcLibColorCombo1_EndPaletteChanged() Handles UcLibColorCombo1.EndPaletteChanged
        RaiseEvent EndPalette1Changed()
    End Sub

    Private Sub UcLibColorCombo2_EndPaletteChanged() Handles UcLibColorCombo2.EndPaletteChanged
        RaiseEvent EndPalette2Changed()
    End Sub
End Class
