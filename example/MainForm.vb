' The example host: it plays the editor's part for one button on one page, with the stand-ins of
' stubs/. Start it with the project folder as its argument (the current folder by default).
Imports EldaVo
Imports KernelManageObject
Imports LMHypKernelWrp11

''' <summary>
''' Hosts one OBJBut inside the page object "But1". It builds the object and its property tabs, then
''' routes file commands, painting, mouse clicks and window events to the object.
''' </summary>
Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' These are the Win32 numbers for WM_MOVE and WM_SIZE. The form forwards them from its Move
    ''' and Resize events, not from a window procedure, so wparam, lparam and retval are all 0.
    ''' </summary>
    Private Const WM_MOVE = &H3
    Private Const WM_SIZE = &H5
    ''' <summary>
    ''' Written as the first line of every saved page. LoadPage also puts it back into the kernel
    ''' once the object has read an older file.
    ''' </summary>
    Private Const PageVersion As String = "7.0.0.0"

    ''' <summary>
    ''' WithEvents lets m_kernel_Changed handle the kernel's PropertyChanged and SizeChanged events.
    ''' </summary>
    Private WithEvents m_kernel As CLMKernel
    Private m_object As CLMObject
    Private m_button As New OBJBut
    Private WithEvents pnlPage As New Panel With {.Dock = DockStyle.Fill, .BackColor = Color.White}
    Private WithEvents pnlThumb As New Panel With {.Dock = DockStyle.Bottom, .Height = 40, .BorderStyle = BorderStyle.FixedSingle}
    Private tabs As New TabControl With {.Dock = DockStyle.Right, .Width = 400}

    <STAThread>
    Public Shared Sub Main(ByVal args() As String)
        Application.Run(New MainForm(If(args.Length > 0, args(0), ".")))
    End Sub

    Public Sub New(ByVal folder As String)
        Text = "Button - " & Path.GetFullPath(folder)
        ClientSize = New Size(900, 560)
        ' PageFilename and HTMLFilename, which LoadPage, SavePage and ExportPage use, come from
        ' these names and the folder.
        m_kernel = New CLMKernel(folder, "page.txt", "index.html")
        ' Set before Init so the object can find the page panel through its kernel with
        ' FindPanelPlay.
        m_kernel.PagePanel = pnlPage
        m_object = New CLMObject(m_kernel, "But1")
        ' The order matters. GetDefaultWH fills w and h, GetDefaultPosition then places the
        ' object, and Init receives the finished object. LoadPage can still overwrite the name and
        ' geometry afterwards.
        m_button.GetDefaultWH(m_object.w, m_object.h)
        m_kernel.GetDefaultPosition(m_object.x, m_object.y, m_object.w, m_object.h)
        m_button.Init(m_object)
        ' Without a page file the defaults stay in place, and the first save creates the file.
        If File.Exists(m_kernel.PageFilename) Then LoadPage()

        Dim menu As New MenuStrip
        Dim menuFile As New ToolStripMenuItem("&File")
        menuFile.DropDownItems.Add(New ToolStripMenuItem("&Save", Nothing, Sub() SavePage()) With {.ShortcutKeys = Keys.Control Or Keys.S})
        menuFile.DropDownItems.Add(New ToolStripMenuItem("&Export", Nothing, Sub() ExportPage()) With {.ShortcutKeys = Keys.Control Or Keys.E})
        menuFile.DropDownItems.Add(New ToolStripMenuItem("&Quit", Nothing, Sub() Close()) With {.ShortcutKeys = Keys.Control Or Keys.Q})
        menu.Items.Add(menuFile)
        ' pnlPage is added first and the menu last. Docking runs from the last control in the
        ' collection back to the first, so the menu, the tab control and the thumbnail strip take
        ' their edges before the Fill panel gets what is left.
        Controls.Add(pnlPage)
        Controls.Add(pnlThumb)
        Controls.Add(tabs)
        Controls.Add(menu)
        MainMenuStrip = menu

        Dim page As New TabPage("Button")
        ' The Button tab gives the object the bare TabPage. The other tabs get a CLMStandardTab.
        m_button.ShowTabElement(page)
        tabs.TabPages.Add(page)
        AddStandardTab("Options", AddressOf m_button.SetTabOptions)
        AddStandardTab("Actions", AddressOf m_button.SetTabActions)
        AddStandardTab("Roll-over", AddressOf m_button.SetTabRollOver)
        AddStandardTab("Position", AddressOf m_button.SetTabPosition)
        ' The object receives a fresh tab and returns the one to show. The CType requires that
        ' result to be a CLMStandardTab.
        Dim link As CLMStandardTab = CType(m_button.GetTabLink(New CLMStandardTab), CLMStandardTab)
        link.InitLink(m_object)
        AddTab("Link", link)
    End Sub

    ''' <summary>
    ''' setup is one of the object's SetTab methods bound to m_button. It fills the tab before
    ''' AddTab places it.
    ''' </summary>
    Private Sub AddStandardTab(ByVal name As String, ByVal setup As Action(Of Object))
        Dim tab As New CLMStandardTab
        setup(tab)
        AddTab(name, tab)
    End Sub

    Private Sub AddTab(ByVal name As String, ByVal tab As CLMStandardTab)
        Dim page As New TabPage(name)
        tab.Dock = DockStyle.Fill
        page.Controls.Add(tab)
        tabs.TabPages.Add(page)
    End Sub

    ''' <summary>
    ''' The page file: the page version, the object's marker, name and geometry, what the object
    ''' saves, and "}".
    ''' </summary>
    Private Sub LoadPage()
        ' Lines are read in exactly the order SavePage writes them. The marker line is read into
        ' line and discarded.
        Dim fio As New KernFileIO.KernFileIO(m_kernel.PageFilename, False)
        Dim line As String = ""
        fio.LoadStringW(line)
        m_kernel.CurPageVersion = m_kernel.VersionStringToDouble(line)
        fio.LoadStringW(line)
        fio.LoadStringW(m_object.objectname)
        fio.LoadStringW(line)
        ' The geometry line holds "x y w h" separated by single spaces. For example, "20 20 100
        ' 40" gives x=20, y=20, w=100, h=40.
        Dim geometry() As String = line.Split(" "c)
        m_object.x = CInt(geometry(0))
        m_object.y = CInt(geometry(1))
        m_object.w = CInt(geometry(2))
        m_object.h = CInt(geometry(3))
        ' The object reads its own data. The closing "}" that SavePage writes is not read here.
        m_button.Load(fio)
        fio.Close()
        m_kernel.CurPageVersion = m_kernel.VersionStringToDouble(PageVersion)
    End Sub

    Private Sub SavePage()
        ' PreSave runs before the file is opened for writing.
        m_button.PreSave()
        Dim fio As New KernFileIO.KernFileIO(m_kernel.PageFilename, True)
        fio.WriteString(PageVersion)
        fio.WriteString(m_button.SetPageMarkerTag())
        fio.WriteString(m_object.objectname)
        ' Produces the "x y w h" line that LoadPage splits.
        fio.WriteString(m_object.x & " " & m_object.y & " " & m_object.w & " " & m_object.h)
        m_button.Save(fio)
        fio.WriteString("}")
        fio.Close()
    End Sub

    ''' <summary>
    ''' Writes index.html: the object's CSS rules, its HTML and its script line.
    ''' </summary>
    Private Sub ExportPage()
        Dim o As CLMObject = m_object
        Dim tab As Integer = 0
        Dim fio As New KernFileIO.KernFileIO(m_kernel.HTMLFilename, True)
        fio.WriteString("<!DOCTYPE html><html><head><meta charset='utf-8'><style>")
        ' For x=20, y=20, w=100, h=40 this rule is
        ' "{position:absolute;left:20px;top:20px;width:100px;height:40px;}". The object name
        ' serves as the id, with z-index 1 and visible set to True.
        m_button.ExportCSSObject(fio, "{position:absolute;left:" & o.x & "px;top:" & o.y & "px;width:" & o.w & "px;height:" & o.h & "px;}", "", o.objectname, 1, True, o.x, o.y, o.w, o.h)
        fio.WriteString("</style></head><body>")
        ' tab is passed ByRef and starts at 0.
        m_button.ExportHTMLLayoutObjectPre(fio, "", "", "", o.objectname, tab)
        fio.WriteString("<script>")
        ' For But1 at 20,20 with size 100x40, the base parameter string is
        ' "'But1','But1',20,20,100,40,1,0,0,0".
        m_button.ExportToDHTML(fio, o.objectname, "'" & o.objectname & "','" & o.objectname & "'," & o.x & "," & o.y & "," & o.w & "," & o.h & ",1,0,0,0")
        fio.WriteString("</script></body></html>")
        fio.Close()
    End Sub

    Private ReadOnly Property ButtonBounds As Rectangle
        Get
            ' Rebuilt from m_object on every read, so hit tests and the focus frame follow any
            ' geometry change.
            Return New Rectangle(m_object.x, m_object.y, m_object.w, m_object.h)
        End Get
    End Property

    Private Sub pnlPage_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnlPage.Paint
        m_button.Draw(e.Graphics, m_object.x, m_object.y, m_object.w, m_object.h)
        ' The frame lies 2 pixels outside the button on each side. For example, 20,20,100,40
        ' becomes 18,18,104,44.
        If m_object.IsSelected Then ControlPaint.DrawFocusRectangle(e.Graphics, Rectangle.Inflate(ButtonBounds, 2, 2))
    End Sub

    Private Sub pnlThumb_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnlThumb.Paint
        m_button.DrawThumbnail(e.Graphics, pnlThumb.ClientSize.Width, pnlThumb.ClientSize.Height)
    End Sub

    Private Sub pnlPage_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pnlPage.MouseDown
        pnlPage.Focus()
        ' A click inside selects the object. A click outside deselects it and calls UnSelected,
        ' but only if it was selected. A click outside an unselected object changes nothing.
        If ButtonBounds.Contains(e.Location) Then
            m_object.IsSelected = True
        ElseIf m_object.IsSelected Then
            m_object.IsSelected = False
            m_button.UnSelected()
        End If
        pnlPage.Invalidate()
    End Sub

    Private Sub pnlPage_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pnlPage.MouseDoubleClick
        ' DoubleClick receives screen coordinates from Cursor.Position, not the panel-relative
        ' e.Location.
        If ButtonBounds.Contains(e.Location) Then m_button.DoubleClick(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    Private Sub pnlPage_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles pnlPage.Resize
        ' The Boolean result and retval are ignored.
        m_button.WindowsMessage(WM_SIZE, 0, 0, 0)
    End Sub

    Private Sub MainForm_Move(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Move
        m_button.WindowsMessage(WM_MOVE, 0, 0, 0)
    End Sub

    Private Sub MainForm_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        ' The page is repainted only when the object reports True.
        If m_button.OnActivated() Then pnlPage.Invalidate()
    End Sub

    ''' <summary>
    ''' The editor rebuilds the object's images and redraws the page when the object reports a
    ''' change.
    ''' </summary>
    Private Sub m_kernel_Changed(ByVal objectname As String) Handles m_kernel.PropertyChanged, m_kernel.SizeChanged
        ' ReGenerate runs before the invalidations, so the next paints draw the rebuilt images.
        ' The objectname argument is not used because the page holds a single object.
        m_button.ReGenerate()
        pnlPage.Invalidate()
        pnlThumb.Invalidate()
    End Sub

    Private Sub MainForm_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The object is released only after the form has closed.
        m_button.Destroy()
    End Sub
End Class
