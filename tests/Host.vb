Imports EldaVo
Imports LMHypKernelWrp11

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Plays the editor's part for one test, as the example host does: a kernel on a new project
''' folder, the page object But1 with its OBJBut, and a window holding the page panel.
''' </summary>
Public Class Host
    Implements IDisposable

    Public Folder As String = Path.Combine(Path.GetTempPath(), "eldavo-" & Guid.NewGuid().ToString("N"))
    Public Kernel As CLMKernel
    Public Obj As CLMObject
    Public Button As New OBJBut
    Public Window As New Form With {.ClientSize = New Size(800, 600)}
    Public Page As New Panel With {.Dock = DockStyle.Fill}

    Public Sub New()
        Directory.CreateDirectory(Folder)
        Kernel = New CLMKernel(Folder, "page.txt", "index.html")
        Kernel.PagePanel = Page
        Obj = New CLMObject(Kernel, "But1")
        Button.GetDefaultWH(Obj.w, Obj.h)
        Kernel.GetDefaultPosition(Obj.x, Obj.y, Obj.w, Obj.h)
        Button.Init(Obj)
        Window.Controls.Add(Page)
        Window.Show()
    End Sub

    ''' <summary>
    ''' Writes the page file as lines and loads it into a new button, as the host reads a page.
    ''' </summary>
    Public Function Load(ByVal version As String, ByVal lines() As String) As OBJBut
        File.WriteAllLines(Kernel.PageFilename, lines)
        Dim b As New OBJBut
        b.Init(New CLMObject(Kernel, "But1"))
        Kernel.CurPageVersion = Kernel.VersionStringToDouble(version)
        Dim fio As New KernFileIO.KernFileIO(Kernel.PageFilename, False)
        Assert.True(b.Load(fio))
        fio.Close()
        Return b
    End Function

    ''' <summary>
    ''' Saves the button and loads the page file into a new one.
    ''' </summary>
    Public Function Reload() As OBJBut
        Return Load("7.0.0.0", Export(Sub(fio) Button.Save(fio)))
    End Function

    ''' <summary>
    ''' The lines that write writes into a file.
    ''' </summary>
    Public Function Export(ByVal write As Action(Of KernFileIO.KernFileIO)) As String()
        Dim name As String = Path.Combine(Folder, "out.txt")
        Dim fio As New KernFileIO.KernFileIO(name, True)
        write(fio)
        fio.Close()
        Return File.ReadAllLines(name)
    End Function

    ''' <summary>
    ''' A new image file of one colour in the project folder.
    ''' </summary>
    Public Function Image(ByVal name As String, ByVal w As Integer, ByVal h As Integer, ByVal col As Color) As String
        Dim file As String = Path.Combine(Folder, name)
        Using bmp As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(col)
            End Using
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    Public Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Shows the button's tab in the window, as the host does.
    ''' </summary>
    Public Function ShowTab() As TabPage
        Dim tabs As New TabControl With {.Dock = DockStyle.Right, .Width = 400}
        Dim page As New TabPage("Button")
        tabs.TabPages.Add(page)
        Window.Controls.Add(tabs)
        Button.ShowTabElement(page)
        Return page
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Button.Destroy()
        Window.Dispose()
        Directory.Delete(Folder, True)
    End Sub
End Class
