' Stand-in for the editor's object library (KernelManageObject): the base class of every page object,
' with plain default bodies, and the editor's standard tabs. The editor itself is not part of this
' repository.
Imports LMHypKernelWrp11

Namespace KernelManageObject
    Public MustInherit Class CLMManageObject
        Public m_privateobjectwrp As CLMObject
        Public m_netcomclass As Object
        Public SupportsAlternate As Boolean
        Public SupportsApparition As Boolean

        Public Overridable Sub Init(ByVal objet As Object)
            m_privateobjectwrp = objet
        End Sub

        Public Overridable ReadOnly Property ObjectName() As String
            Get
                Return m_privateobjectwrp.objectname
            End Get
        End Property

        ''' <summary>
        ''' The page panel that the host registered with the kernel, or Nothing.
        ''' </summary>
        Public Function FindPanelPlay() As Panel
            Dim kernel As CLMKernel = Nothing
            If m_privateobjectwrp Is Nothing Then Return Nothing
            m_privateobjectwrp.GetKernel(kernel)
            Return kernel.PagePanel
        End Function

        Public Overridable Function OnActivated() As Boolean
            Return False
        End Function

        Public Overridable Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
            Return True
        End Function

        Public Overridable Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
            Return True
        End Function

        Public Overridable Sub PreSave()
        End Sub

        Public Overridable Function SetPageMarkerTag() As String
            Return "OBJECT {"
        End Function

        Public Overridable Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        End Sub

        Public Overridable Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        End Sub

        ''' <summary>
        ''' Writes the object's own rule: "#userid" followed by strCSSObj, then strCSSFrame if any.
        ''' </summary>
        Public Overridable Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean
            fio.WriteString("#" & userid & strCSSObj)
            If strCSSFrame <> "" Then fio.WriteString(strCSSFrame)
            Return True
        End Function

        Public Overridable Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
            Return True
        End Function

        Public Overridable Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
            Return True
        End Function

        Public Overridable Function GetPresetName() As String
            Return "Obj"
        End Function

        Public Overridable Sub ReGenerate()
        End Sub

        Public Overridable Function GetPropertyClass() As Object
            Return Nothing
        End Function

        Public Overridable Sub CopyFrom(ByVal obj As CLMManageObject)
        End Sub

        Public Overridable Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
            w = 100
            h = 100
        End Sub

        Public Overridable Function WantLink() As Integer
            Return 0
        End Function

        Public Overridable Function WantDefaultMouseEvents() As Boolean
            Return False
        End Function

        Public Overridable Function WantDefaultVisualActions() As Boolean
            Return False
        End Function

        Public Overridable Function WantDefaultControlBarActions() As Boolean
            Return False
        End Function

        Public Overridable Sub Destroy()
        End Sub

        Public Overridable Sub ShowTabElement(ByVal tab As TabPage)
        End Sub

        Public Overridable Sub SetTabOptions(ByVal tab As Object)
        End Sub

        Public Overridable Sub SetTabActions(ByVal tab As Object)
        End Sub

        Public Overridable Sub SetTabRollOver(ByVal tab As Object)
        End Sub

        Public Overridable Function GetTabLink(ByVal tab As Object) As Object
            Return Nothing
        End Function

        Public Overridable Sub SetTabPosition(ByVal tab As Object)
        End Sub

        Public Overridable Sub DoubleClick(ByVal mx As Integer, ByVal my As Integer)
        End Sub

        Public Overridable Sub UnSelected()
        End Sub

        Public Overridable Function WindowsMessage(ByVal msg As Integer, ByVal wparam As Integer, ByVal lparam As Integer, ByRef retval As Integer) As Boolean
            Return False
        End Function
    End Class

    ''' <summary>
    ''' One of the editor's standard tabs (options, actions, roll-over, position, link). It shows what
    ''' the object handed it; as the link tab it sets the target of the object's link 0.
    ''' </summary>
    Public Class CLMStandardTab
        Inherits UserControl

        Public WithEvents txtLink As New TextBox
        Public lstInfo As New ListBox
        Private m_branch As CLMBranch

        Public Sub New()
            lstInfo.Dock = DockStyle.Fill
            txtLink.Dock = DockStyle.Top
            txtLink.Visible = False
            Controls.Add(lstInfo)
            Controls.Add(txtLink)
        End Sub

        Public Sub Init(ByVal obj As CLMObject, ByVal preset As String)
            lstInfo.Items.Add("Object: " & obj.objectname)
            lstInfo.Items.Add("Preset: " & preset)
        End Sub

        Public Sub Init(ByVal obj As CLMObject, ByVal preset As String, ByVal mouse As Boolean, ByVal visual As Boolean, ByVal names() As String, ByVal descriptions() As String)
            Init(obj, preset)
            For i As Integer = 0 To names.Length - 1
                lstInfo.Items.Add(names(i) & ": " & descriptions(i))
            Next
        End Sub

        Public Sub InitTP(ByVal obj As CLMObject, ByVal ParamArray flags() As Boolean)
            Init(obj, "")
            lstInfo.Items.Add("Position flags: " & String.Join(" ", Array.ConvertAll(flags, Function(f) CStr(f))))
        End Sub

        ''' <summary>
        ''' Makes this tab the link tab of obj: the text box edits the target of link 0.
        ''' </summary>
        Public Sub InitLink(ByVal obj As CLMObject)
            obj.GetBranch(0, m_branch)
            lstInfo.Items.Add("Object: " & obj.objectname)
            lstInfo.Items.Add("The box above: the target of link 0")
            txtLink.Text = m_branch.Target
            txtLink.Visible = True
        End Sub

        Private Sub txtLink_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtLink.TextChanged
            m_branch.Target = txtLink.Text
        End Sub
    End Class
End Namespace
