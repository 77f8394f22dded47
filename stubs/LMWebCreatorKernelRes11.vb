' Stand-in for the editor's kernel resources library (LMWebCreatorKernelRes11): helpers, the property
' base class, the file chooser and the font dialog. The editor itself is not part of this repository.
Imports LMHypKernelWrp11

Namespace LMWebCreatorKernelRes11
    Public Class VBHelpers
        ''' <summary>
        ''' The largest rectangle with the source's proportions that fits the destination, centred.
        ''' </summary>
        Public Shared Sub GetBestFitRect(ByVal srcW As Integer, ByVal srcH As Integer, ByVal dstW As Integer, ByVal dstH As Integer, ByRef l As Integer, ByRef t As Integer, ByRef w As Integer, ByRef h As Integer)
            Dim scale As Double = Math.Min(dstW / Math.Max(1, srcW), dstH / Math.Max(1, srcH))
            w = CInt(Int(srcW * scale))
            h = CInt(Int(srcH * scale))
            l = (dstW - w) \ 2
            t = (dstH - h) \ 2
        End Sub

        ''' <summary>
        ''' Splits s on sep, except inside quotes and brackets.
        ''' </summary>
        Public Shared Function LMSplitString(ByVal s As String, ByVal sep As String) As String()
            Dim parts As New List(Of String)
            Dim depth As Integer = 0
            Dim quote As Char = Nothing
            Dim start As Integer = 0
            For i As Integer = 0 To s.Length - 1
                Dim c As Char = s(i)
                If quote <> Nothing Then
                    If c = quote Then quote = Nothing
                ElseIf c = "'"c Or c = """"c Then
                    quote = c
                ElseIf "([{".IndexOf(c) >= 0 Then
                    depth += 1
                ElseIf ")]}".IndexOf(c) >= 0 Then
                    depth -= 1
                ElseIf depth = 0 AndAlso String.CompareOrdinal(s, i, sep, 0, sep.Length) = 0 Then
                    parts.Add(s.Substring(start, i - start))
                    start = i + sep.Length
                End If
            Next
            parts.Add(s.Substring(start))
            Return parts.ToArray()
        End Function

        ''' <summary>
        ''' Keeps dst when it holds the same bytes as tmp (tmp is deleted), else tmp replaces dst.
        ''' Returns dst relative to the page.
        ''' </summary>
        Public Function OptimiseFileCompare(ByVal kernel As CLMKernel, ByVal dst As String, ByVal tmp As String) As String
            If File.Exists(dst) AndAlso File.ReadAllBytes(dst).SequenceEqual(File.ReadAllBytes(tmp)) Then
                File.Delete(tmp)
            Else
                File.Delete(dst)
                File.Move(tmp, dst)
            End If
            Return kernel.FileToRelatifPathWeb(dst)
        End Function

        ''' <summary>
        ''' Copies src into the project's folder of that name; dest is the copy. False when src is
        ''' missing.
        ''' </summary>
        Public Function CopyFileSrcToDest(ByVal owner As Form, ByVal kernel As CLMKernel, ByVal folder As String, ByVal src As String, ByRef dest As String) As Boolean
            Dim full As String = kernel.FileToAbsolutePath(src)
            If Not File.Exists(full) Then Return False
            dest = Path.Combine(kernel.ProjectFolder, folder, Path.GetFileName(full))
            Directory.CreateDirectory(Path.GetDirectoryName(dest))
            If Path.GetFullPath(dest) <> Path.GetFullPath(full) Then File.Copy(full, dest, True)
            Return True
        End Function

        ''' <summary>
        ''' Gives a control tree the editor's look: tab pages on a window background.
        ''' </summary>
        Public Shared Sub LMInitControls(ByVal controls As Control.ControlCollection)
            For Each c As Control In controls
                If TypeOf c Is TabPage Then c.BackColor = SystemColors.Window
                LMInitControls(c.Controls)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' The editor's base for the property object of a page object.
    ''' </summary>
    Public Class ClassBasePropertiesObject
        Protected m_objectbase As CLMObject

        Public Sub SetObjectBase(ByVal obj As CLMObject)
            m_objectbase = obj
        End Sub
    End Class

    ''' <summary>
    ''' The editor's utilities; the plug-in creates one and calls nothing on it.
    ''' </summary>
    Public Class Util
    End Class

    Public Class ClassOpenFile
        Public m_kernel As CLMKernel

        ''' <summary>
        ''' Lets the user choose an image file, starting at current. "" on Cancel.
        ''' </summary>
        Public Function GetImageFile(ByVal owner As IWin32Window, ByVal current As String, ByVal preview As Boolean) As String
            Using dlg As New OpenFileDialog With {.Filter = "Images|*.png;*.jpg;*.jpeg;*.gif;*.bmp;*.src|All files|*.*"}
                If current <> "" Then
                    dlg.InitialDirectory = Path.GetDirectoryName(m_kernel.FileToAbsolutePath(current))
                    dlg.FileName = Path.GetFileName(current)
                End If
                If dlg.ShowDialog(owner) = DialogResult.OK Then Return dlg.FileName
            End Using
            Return ""
        End Function
    End Class

    Public Class FormChooseFont
        Private m_kernel As CLMKernel

        Public Sub New(ByVal kernel As CLMKernel)
            m_kernel = kernel
        End Sub

        ''' <summary>
        ''' Opens a font dialog with colour on the font and colour of fontcolorStr (as
        ''' CLogFont.fontcolorStr writes it) and writes the choice back on OK.
        ''' </summary>
        Public Sub ChooseFontStr(ByRef fontcolorStr As String)
            Dim lf As New LMUtilRes11.CLogFont("Arial", -11, 400)
            lf.fontcolorStr = fontcolorStr
            Using dlg As New FontDialog With {.ShowColor = True, .Font = lf.CreateFont(), .Color = lf.col}
                If dlg.ShowDialog() <> DialogResult.OK Then Return
                lf = New LMUtilRes11.CLogFont(dlg.Font.Name, -CInt(dlg.Font.SizeInPoints * 96 / 72), If(dlg.Font.Bold, 700, 400))
                lf.lfItalic = If(dlg.Font.Italic, 1, 0)
                lf.lfUnderline = If(dlg.Font.Underline, 1, 0)
                lf.col = dlg.Color
            End Using
            fontcolorStr = lf.fontcolorStr
        End Sub
    End Class
End Namespace
