' Stand-in for the editor's utility library (LMUtilRes11): logical fonts, label positions and small
' controls. The editor itself is not part of this repository.
Namespace LMUtilRes11
    ''' <summary>
    ''' The nine label positions, numbered as OBJBut.Label.Draw reads them.
    ''' </summary>
    Public Enum TextPostype
        TPL_CENTER = 0
        TPL_LEFT = 1
        TPL_TOP = 2
        TPL_RIGHT = 3
        TPL_BOTTOM = 4
        TPL_TOPLEFT = 5
        TPL_TOPRIGHT = 6
        TPL_BOTTOMLEFT = 7
        TPL_BOTTOMRIGHT = 8
    End Enum

    ''' <summary>
    ''' A font as the editor stores it: "~" stands for a space in the face name, a negative height is
    ''' a character height in pixels, weight 700 is bold.
    ''' </summary>
    Public Class CLogFont
        Public lfFaceName As String
        Public lfHeight As Integer
        Public lfWeight As Integer
        Public lfItalic As Integer
        Public lfUnderline As Integer
        Public col As Color = Color.Black

        Public Sub New(ByVal face As String, ByVal height As Integer, ByVal weight As Integer)
            lfFaceName = face.Replace(" ", "~")
            lfHeight = height
            lfWeight = weight
        End Sub

        Public Function CreateFont() As Font
            Dim style As FontStyle = FontStyle.Regular
            If lfWeight >= 700 Then style = style Or FontStyle.Bold
            If lfItalic = 1 Then style = style Or FontStyle.Italic
            If lfUnderline = 1 Then style = style Or FontStyle.Underline
            Return New Font(lfFaceName.Replace("~", " "), Math.Max(1, Math.Abs(lfHeight)), style, GraphicsUnit.Pixel)
        End Function

        ''' <summary>
        ''' Face, height, weight, italic and underline, separated by spaces.
        ''' </summary>
        Public Property fontStr As String
            Get
                Return lfFaceName & " " & lfHeight & " " & lfWeight & " " & lfItalic & " " & lfUnderline
            End Get
            Set(ByVal value As String)
                Dim parts() As String = value.Split(" "c)
                lfFaceName = parts(0)
                lfHeight = CInt(parts(1))
                lfWeight = CInt(parts(2))
                lfItalic = CInt(parts(3))
                lfUnderline = CInt(parts(4))
            End Set
        End Property

        ''' <summary>
        ''' fontStr followed by the colour as an ARGB number.
        ''' </summary>
        Public Property fontcolorStr As String
            Get
                Return fontStr & " " & col.ToArgb()
            End Get
            Set(ByVal value As String)
                Dim cut As Integer = value.LastIndexOf(" "c)
                fontStr = value.Substring(0, cut)
                col = Color.FromArgb(CInt(value.Substring(cut + 1)))
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A text box that shows a file path.
    ''' </summary>
    Public Class LMPathBox
        Inherits TextBox
    End Class

    ''' <summary>
    ''' A separator line.
    ''' </summary>
    Public Class LMShadowLine
        Inherits Control

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, 0, Width, 0)
            e.Graphics.DrawLine(SystemPens.ControlLightLight, 0, 1, Width, 1)
        End Sub
    End Class

    ''' <summary>
    ''' A 3 x 3 grid of choices for the nine label positions.
    ''' </summary>
    Public Class LMTextPos
        Inherits UserControl

        Public Event PositionChanged()

        ' The position of each cell of the grid, row by row.
        Private Shared ReadOnly m_cells() As TextPostype = {TextPostype.TPL_TOPLEFT, TextPostype.TPL_TOP, TextPostype.TPL_TOPRIGHT, TextPostype.TPL_LEFT, TextPostype.TPL_CENTER, TextPostype.TPL_RIGHT, TextPostype.TPL_BOTTOMLEFT, TextPostype.TPL_BOTTOM, TextPostype.TPL_BOTTOMRIGHT}
        Private m_buttons(8) As RadioButton
        Private m_position As TextPostype = TextPostype.TPL_CENTER

        Public Sub New()
            For i As Integer = 0 To 8
                m_buttons(i) = New RadioButton With {.Appearance = Appearance.Button, .Tag = m_cells(i), .Checked = (m_cells(i) = m_position)}
                AddHandler m_buttons(i).Click, AddressOf Cell_Click
            Next
            Controls.AddRange(m_buttons)
            Size = New Size(60, 60)
        End Sub

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            For i As Integer = 0 To 8
                m_buttons(i).SetBounds((i Mod 3) * Width \ 3, (i \ 3) * Height \ 3, Width \ 3, Height \ 3)
            Next
        End Sub

        Public Property Position As TextPostype
            Get
                Return m_position
            End Get
            Set(ByVal value As TextPostype)
                m_position = value
                For Each b As RadioButton In m_buttons
                    b.Checked = (CType(b.Tag, TextPostype) = value)
                Next
                RaiseEvent PositionChanged()
            End Set
        End Property

        Private Sub Cell_Click(ByVal sender As Object, ByVal e As EventArgs)
            Position = CType(CType(sender, RadioButton).Tag, TextPostype)
        End Sub
    End Class
End Namespace
