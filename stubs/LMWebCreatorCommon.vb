' Stand-in for the editor's page library (LMWebCreatorCommon): masks and bitmaps of page objects.
' The editor itself is not part of this repository.
Imports LMHypKernelWrp11

Namespace LMWebCreatorCommon.Context.Pages
    ''' <summary>
    ''' A colour by name, with the values that the kernel found for it.
    ''' </summary>
    Public Class CMaskColor
        Public name As String = ""
        Public transparence As Double
        Public r As Integer
        Public g As Integer
        Public b As Integer
    End Class

    ''' <summary>
    ''' A grey-level mask image (white: colour here) and the colour it lays on the source.
    ''' </summary>
    Public Class CMask
        Public filename As String = ""
        Public maskcolor As New CMaskColor
    End Class

    Public Class CBmp
        Private m_image As Bitmap

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Loads the image file when it exists, whatever its extension.
        ''' </summary>
        Public Sub New(ByVal filename As String)
            m_image = LoadImage(filename)
        End Sub

        Private Shared Function LoadImage(ByVal filename As String) As Bitmap
            If filename Is Nothing OrElse Not File.Exists(CLMKernel.Native(filename)) Then Return Nothing
            Try
                ' A copy, so the file is not kept open.
                Using img As Image = Image.FromFile(CLMKernel.Native(filename))
                    Return New Bitmap(img)
                End Using
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public ReadOnly Property Active As Boolean
            Get
                Return m_image IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property Width As Integer
            Get
                Return If(Active, m_image.Width, 0)
            End Get
        End Property

        Public ReadOnly Property Height As Integer
            Get
                Return If(Active, m_image.Height, 0)
            End Get
        End Property

        Public Sub Clear()
            m_image = Nothing
        End Sub

        Public Sub Draw(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
            If Active Then g.DrawImage(m_image, x, y, w, h)
        End Sub

        Public Sub Draw(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer)
            If Active Then g.DrawImage(m_image, x, y, m_image.Width, m_image.Height)
        End Sub

        ''' <summary>
        ''' Builds a w x h image: the source stretched (a "Value:" source gives an empty canvas), then
        ''' each mask's colour blended in as far as the mask is bright. A missing file leaves the
        ''' bitmap inactive.
        ''' </summary>
        Public Sub ApplyMaskColor(ByVal w As Integer, ByVal h As Integer, ByVal masks() As CMask, ByVal srcfilename As String)
            m_image = Nothing
            Dim result As New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(result)
                If Not srcfilename.StartsWith("Value:") Then
                    Dim src As Bitmap = LoadImage(srcfilename)
                    If src Is Nothing Then Return
                    g.DrawImage(src, 0, 0, w, h)
                End If
                For Each mask As CMask In masks
                    Dim maskimage As Bitmap = LoadImage(mask.filename)
                    If maskimage Is Nothing Then Return
                    Dim stretched As New Bitmap(maskimage, w, h)
                    Dim layer As New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)
                    For y As Integer = 0 To h - 1
                        For x As Integer = 0 To w - 1
                            Dim m As Color = stretched.GetPixel(x, y)
                            Dim level As Double = (CInt(m.R) + m.G + m.B) / (3 * 255) * (m.A / 255)
                            layer.SetPixel(x, y, Color.FromArgb(CInt(level * mask.maskcolor.transparence * 255), mask.maskcolor.r, mask.maskcolor.g, mask.maskcolor.b))
                        Next
                    Next
                    g.DrawImage(layer, 0, 0, w, h)
                Next
            End Using
            m_image = result
        End Sub
    End Class
End Namespace
