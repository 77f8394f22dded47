' Stand-in for the editor's kernel library (LMHypKernelWrp11): the kernel, the page object and its
' links. The editor itself is not part of this repository; the host sets the public fields.
Namespace LMHypKernelWrp11
    Public Class CLMKernel
        Public Event PropertyChanged(ByVal objectname As String)
        Public Event SizeChanged(ByVal objectname As String)

        Public ProjectFolder As String
        Public PageFilename As String
        Public HTMLFilename As String
        Public CurPageVersion As Double
        Public ApplicationLanguage As String = "en-US"
        Public LMScript As String = ""
        ''' <summary>
        ''' The page panel of the host, returned by CLMManageObject.FindPanelPlay.
        ''' </summary>
        Public PagePanel As Panel
        ''' <summary>
        ''' The global colours GlobalColor1, GlobalColor2, ... in this order.
        ''' </summary>
        Public GlobalColors As New List(Of Color) From {Color.FromArgb(0, 51, 102), Color.FromArgb(255, 153, 0), Color.White, Color.Black, Color.Gray, Color.FromArgb(153, 204, 255)}
        Public MissingFiles As New List(Of String)
        Public UndoLog As New List(Of String)

        ''' <summary>
        ''' pagefile and htmlfile are taken relative to the project folder unless absolute.
        ''' </summary>
        Public Sub New(ByVal projectfolder As String, ByVal pagefile As String, ByVal htmlfile As String)
            Me.ProjectFolder = Path.GetFullPath(Native(projectfolder))
            PageFilename = Path.Combine(Me.ProjectFolder, Native(pagefile))
            HTMLFilename = Path.Combine(Me.ProjectFolder, Native(htmlfile))
            CurPageVersion = VersionStringToDouble("7.0.0.0")
        End Sub

        ''' <summary>
        ''' The editor is a Windows program: "\" in a path is a directory separator.
        ''' </summary>
        Public Shared Function Native(ByVal p As String) As String
            Return p.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        ''' <summary>
        ''' Four parts of up to three digits each: "6.0.0.4" gives 6000000004.
        ''' </summary>
        Public Function VersionStringToDouble(ByVal version As String) As Double
            Dim value As Double = 0
            For Each part As String In version.Split("."c)
                value = value * 1000 + CDbl(part)
            Next
            Return value
        End Function

        Public Function GetCurPageVersion() As Double
            Return CurPageVersion
        End Function

        Public Function FileToAbsolutePath(ByVal filename As String) As String
            If filename = "" Then Return ""
            filename = Native(filename)
            If Path.IsPathRooted(filename) Then Return filename
            Return Path.GetFullPath(Path.Combine(ProjectFolder, filename))
        End Function

        Public Function FileToRelatifPath(ByVal filename As String) As String
            Dim folder As String = ProjectFolder.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
            filename = Native(filename)
            If Path.IsPathRooted(filename) AndAlso Path.GetFullPath(filename).StartsWith(folder) Then
                Return Path.GetFullPath(filename).Substring(folder.Length)
            End If
            Return filename
        End Function

        ''' <summary>
        ''' The path relative to the folder of the HTML file, with "/".
        ''' </summary>
        Public Function FileToRelatifPathWeb(ByVal filename As String) As String
            Dim folder As New Uri(Path.GetDirectoryName(HTMLFilename) & Path.DirectorySeparatorChar)
            Return Uri.UnescapeDataString(folder.MakeRelativeUri(New Uri(FileToAbsolutePath(filename))).ToString())
        End Function

        ''' <summary>
        ''' Records the message when the file does not exist.
        ''' </summary>
        Public Sub CheckFile(ByVal filename As String, ByVal flag As Integer, ByVal flag2 As Integer, ByVal page As String, ByVal objectname As String, ByVal message As String)
            If Not File.Exists(Native(filename)) Then MissingFiles.Add(page & ": " & objectname & ": " & message & " (" & filename & ")")
        End Sub

        ''' <summary>
        ''' Copies a file from outside the project into the project's folder of that name, and
        ''' points filename at the copy.
        ''' </summary>
        Public Sub ImportFileToProject(ByRef filename As String, ByVal folder As String)
            If filename = "" Then Return
            Dim full As String = FileToAbsolutePath(filename)
            If Not Path.IsPathRooted(FileToRelatifPath(full)) OrElse Not File.Exists(full) Then Return
            Dim dest As String = Path.Combine(ProjectFolder, folder, Path.GetFileName(full))
            Directory.CreateDirectory(Path.GetDirectoryName(dest))
            File.Copy(full, dest, True)
            filename = dest
        End Sub

        ''' <summary>
        ''' name is "ARGB:AARRGGBB" or "GlobalColorN". transparence is the opacity, 0 to 1, and nat is
        ''' 1 for a palette colour, 0 for a direct one. An unknown name gives a transparent colour.
        ''' </summary>
        Public Sub FindColorInPalette(ByVal name As String, ByRef transparence As Double, ByRef r As Integer, ByRef g As Integer, ByRef b As Integer, ByRef nat As Integer)
            Dim col As Color = Color.Transparent
            Dim index As Integer
            nat = 0
            If name.StartsWith("ARGB:") Then
                col = Color.FromArgb(Convert.ToInt32(name.Substring(5), 16))
            ElseIf name.StartsWith("GlobalColor") AndAlso Integer.TryParse(name.Substring(11), index) AndAlso index >= 1 AndAlso index <= GlobalColors.Count Then
                col = GlobalColors(index - 1)
                nat = 1
            End If
            transparence = col.A / 255
            r = col.R
            g = col.G
            b = col.B
        End Sub

        Public Sub GetCurrentHTMLName(ByRef filename As String)
            filename = HTMLFilename
        End Sub

        Public Function GetCurrentPageFilename() As String
            Return PageFilename
        End Function

        Public Sub GetAppliactionLanguage(ByRef lang As String)
            lang = ApplicationLanguage
        End Sub

        ' The editor's undo command is not part of the plug-in: the stand-in records the calls.
        Public Sub PushUndoModifyObject(ByVal obj As CLMObject, ByVal flag As Boolean)
            UndoLog.Add("modify " & obj.objectname)
        End Sub

        Public Sub UndoPropertyMarkBegin(ByVal flag As Boolean)
            UndoLog.Add("begin")
        End Sub

        Public Sub UndoPropertyMarkEnd(ByVal flag As Boolean)
            UndoLog.Add("end")
        End Sub

        Public Sub ReflectPropertyChange(ByVal objectname As String)
            RaiseEvent PropertyChanged(objectname)
        End Sub

        Public Sub ReflectSizeChange(ByVal objectname As String)
            RaiseEvent SizeChanged(objectname)
        End Sub

        ''' <summary>
        ''' A new object goes to the top left corner of the page, with its size kept.
        ''' </summary>
        Public Sub GetDefaultPosition(ByRef x As Integer, ByRef y As Integer, ByRef w As Integer, ByRef h As Integer)
            x = 20
            y = 20
        End Sub

        ''' <summary>
        ''' The host of this repository has no floating boxes to place.
        ''' </summary>
        Public Sub PlaceFloatingBoxs()
        End Sub
    End Class

    ''' <summary>
    ''' The page object a plug-in object lives in.
    ''' </summary>
    Public Class CLMObject
        Public objectname As String
        Public x As Integer
        Public y As Integer
        Public w As Integer
        Public h As Integer
        Public floating As Integer
        Public BorderFrame As String = ""
        Public IsSelected As Boolean
        Public IsEditVisible As Boolean = True
        Public IsGroupVisible As Boolean = True
        Private m_kernel As CLMKernel
        Private m_eventnames() As String = {}
        Private m_eventdescriptions() As String = {}
        Private m_branches() As CLMBranch = {New CLMBranch, New CLMBranch}

        Public Sub New(ByVal kernel As CLMKernel, ByVal name As String)
            m_kernel = kernel
            objectname = name
        End Sub

        ' Objects of this host lie on the page itself, not in a group.
        Public ReadOnly Property XRelativeToPage As Integer
            Get
                Return x
            End Get
        End Property

        Public ReadOnly Property YRelativeToPage As Integer
            Get
                Return y
            End Get
        End Property

        Public Sub GetKernel(ByRef kernel As CLMKernel)
            kernel = m_kernel
        End Sub

        Public Sub GetEventsName(ByRef names() As String)
            names = CType(m_eventnames.Clone(), String())
        End Sub

        Public Sub GetEventsDescription(ByRef descriptions() As String)
            descriptions = CType(m_eventdescriptions.Clone(), String())
        End Sub

        Public Sub SetEventsNameDescription(ByVal names() As String, ByVal descriptions() As String)
            m_eventnames = names
            m_eventdescriptions = descriptions
        End Sub

        ''' <summary>
        ''' The object's two links, 0 and 1.
        ''' </summary>
        Public Sub GetBranch(ByVal index As Integer, ByRef branch As CLMBranch)
            branch = m_branches(index)
        End Sub
    End Class

    ''' <summary>
    ''' One link of a page object, to the target that the host sets.
    ''' </summary>
    Public Class CLMBranch
        Public Target As String = ""

        Public Function IsBranchingSomewhere() As Boolean
            Return Target <> ""
        End Function

        Public Function ExportToDHTML() As String
            If Target = "" Then Return "null"
            Return "function(){window.location.href='" & Target.Replace("'", "\'") & "';}"
        End Function
    End Class
End Namespace
