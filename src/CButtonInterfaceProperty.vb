' Builds the property wrapper for a button object and picks the style its editing uses. The
' constructor stores the base object, casts the managed object to a button and fetches the kernel.
' A bitmap button whose up-image source matches the wizard naming pattern is treated as web style,
' and any other button keeps its stored style.
Option Explicit On
Imports System.IO
Imports KernFileIO
Imports LMHypKernelWrp11
Imports KernelManageObject
Imports LMUtilRes11
Imports LMWebCreatorKernelRes11
Imports LMWebCreatorCommon

Module VBHelpers
    Public Const SW_NORMAL = 1
    Public Const SW_MAXIMIZE = 3
    Public Const SW_MINIMIZE = 6
    Public Sub ChooseFontStr(ByVal kernel As LMHypKernelWrp11.CLMKernel, ByVal hwnd As IntPtr, ByVal lang As String, ByVal slang As String, ByVal lbl As OBJBut.Label)
        Dim cdial As New FormChooseFont(kernel)
        cdial.ChooseFontStr(lbl.lf.fontcolorStr)
    End Sub
End Module
''' <summary>
''' Proprietes d'un objet bouton
''' </summary>
Public Class ButPropertyClass
    Inherits ClassBasePropertiesObject

	Private m_button As OBJBut = Nothing
    Private m_TypeChoice(4) As String
    Private m_StyleChoice(2) As String
	Private m_kernel As CLMKernel
    Private m_CurrentButtonStyle As ButtonStyle
	Public Sub New(ByVal objet As CLMObject, ByVal manobjet As KernelManageObject.CLMManageObject)
		MyBase.SetObjectBase(objet)
		m_button = CType(manobjet, OBJBut)
		objet.GetKernel(m_kernel)
        ' This must follow the assignment of m_button, because the check reads it.
        Dim bWizType As Boolean = isButtonDesign()
		If bWizType Then
            m_CurrentButtonStyle = ButtonStyle.ButtonStyleForWeb
        Else
            m_CurrentButtonStyle = m_button.m_style
        End If
	End Sub
#Region "Fonction perso"
    ' verification que le bouton a été designé par ButtonMakerWizard
    Private Function isButtonDesign() As Boolean
        If m_button.m_style <> ButtonStyle.ButtonStyleFromBitmap Then
            Return False
        Else
            Dim srcfilename As String = m_button.m_srcfilenameUp
            ' File.Exists returns False for Nothing or an empty path, so such a button keeps its
            ' stored style.
            If Not File.Exists(srcfilename) Then
                Return False
            Else
                Dim fi As FileInfo = New FileInfo(srcfilename)
                ' Mid is 1-based, so "ab_cd_ef_g.src" has underscores at positions 3, 6 and 9 and
                ' passes, while shorter names give empty substrings and fail.
                If srcfilename.EndsWith(".src") And Mid(fi.Name, 3, 1) = "_" And Mid(fi.Name, 6, 1) = "_" And Mid(fi.Name, 9, 1) = "_" Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If
    End Function
#End Region
End Class
