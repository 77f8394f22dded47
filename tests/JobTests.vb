' Each test builds a Host, which supplies a kernel on a fresh project folder, the page object But1
' with its button already initialised, and a shown window around the page panel. The test then
' drives the button through the same entry points the editor uses, such as drawing, saving and
' loading, exporting, the property tab, double-click editing and window messages. Disposing the
' Host at the end of each test destroys the button and deletes the folder, so no state carries
' over between tests.
Imports EldaVo
Imports LMHypKernelWrp11
Imports LMUtilRes11

''' <summary>
''' One test a job of the plug-in, each through the button as the host joins it.
''' </summary>
Public Class JobTests
    ''' <summary>
    ''' This is the Windows message a window receives when it moves; the last test sends it to the
    ''' button so the open in-place editor closes.
    ''' </summary>
    Private Const WM_MOVE = &H3

    ''' <summary>
    ''' Takes the calls that the plug-in makes on one of the editor's standard tabs.
    ''' </summary>
    Public Class RecordingTab
        ''' <summary>
        ''' Only Names and Descriptions are stored by Init, which ignores preset, mouse and visual,
        ''' so the test expects SetTabActions to set Visible itself.
        ''' </summary>
        Public Names() As String
        Public Descriptions() As String
        Public Visible As Boolean

        Public Sub Init(ByVal obj As CLMObject, ByVal preset As String, ByVal mouse As Boolean, ByVal visual As Boolean, ByVal names() As String, ByVal descriptions() As String)
            Me.Names = names
            Me.Descriptions = descriptions
        End Sub
    End Class

    <Fact>
    Public Sub InitAddsTheButtonEvents()
        ' The Host constructor has already called Button.Init, so the object's event list is
        ' filled before it is read here.
        Using h As New Host
            Dim names() As String = Nothing
            Dim descriptions() As String = Nothing
            h.Obj.GetEventsName(names)
            h.Obj.GetEventsDescription(descriptions)
            Assert.Equal({"WhenButtonDown", "WhenButtonUp"}, names)
            Assert.Equal({"When the button is pressed", "When the button is released"}, descriptions)
            Assert.IsType(Of ButPropertyClass)(h.Button.GetPropertyClass())
        End Using
    End Sub

    <Fact>
    Public Sub Draws2DAndMaskBitmaps()
        Using h As New Host
            ' Global colour names are numbered from 1, so GlobalColor2 is GlobalColors(1), the
            ' colour checked at the centre pixel (80, 17) of the 159 x 35 drawing.
            h.Button.m_BackgroundUp = "GlobalColor2"
            ' The value is AARRGGBB, so FF0000FF is opaque blue, which the contour puts on the
            ' corner pixel (0, 0).
            h.Button.m_ContourUp = "ARGB:FF0000FF"
            Dim bmp As New Bitmap(159, 35)
            h.Button.Draw(Graphics.FromImage(bmp), 0, 0, 159, 35)
            Assert.Equal(h.Kernel.GlobalColors(1).ToArgb(), bmp.GetPixel(80, 17).ToArgb())
            Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(0, 0).ToArgb())

            h.Button.m_style = OBJBut.ButBitmap
            h.Button.m_srcfilenameUp = h.Image("src.png", 10, 10, Color.White)
            ' In the stub's ApplyMaskColor, a white opaque mask pixel gives level
            ' (255+255+255)/765 x 1 = 1, so an opaque green layer fully covers the white source
            ' and the centre reads as Color.Lime.
            h.Button.AddMask(0, h.Image("mask.png", 10, 10, Color.White), "ARGB:FF00FF00")
            ' The masked bitmap is rebuilt from the source and the masks before the second Draw.
            h.Button.ReGenerate()
            h.Button.Draw(Graphics.FromImage(bmp), 0, 0, 159, 35)
            Assert.Equal(Color.Lime.ToArgb(), bmp.GetPixel(80, 17).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub SavesAndReloads2DAndBitmapButtons()
        Using h As New Host
            ' b is the Host's own button, so the settings below are exactly what Reload saves.
            Dim b As OBJBut = h.Button
            b.m_ContourDn = "GlobalColor3"
            b.m_BackgroundOver = "ARGB:40102030"
            b.m_EpaisseurUp = 3
            b.m_DownUse2DUpColorSetting = True
            b.m_is2state = True
            b.m_initpress = True
            b.m_OverUseTxtUpText = False
            b.m_labelup.text = "Go"
            b.m_labelup.position = 5
            b.m_labelup.lf = New CLogFont("DejaVu Sans", -14, 700)
            b.m_labelup.lf.col = Color.Red
            ' The literal text NULL must come back as that string after the round trip.
            b.m_labelover.text = "NULL"
            Dim r As OBJBut = h.Reload()
            Assert.Equal({"GlobalColor3", "ARGB:40102030", "3", "True", "True", "True", "False"}, {r.m_ContourDn, r.m_BackgroundOver, CStr(r.m_EpaisseurUp), CStr(r.m_DownUse2DUpColorSetting), CStr(r.m_is2state), CStr(r.m_initpress), CStr(r.m_OverUseTxtUpText)})
            ' The font is compared through fontcolorStr, the string that carries both the font and
            ' its colour.
            Assert.Equal({"Go", "5", b.m_labelup.lf.fontcolorStr, "NULL"}, {r.m_labelup.text, CStr(r.m_labelup.position), r.m_labelup.lf.fontcolorStr, r.m_labelover.text})

            b.m_style = OBJBut.ButBitmap
            b.FilenameDn = h.Image("dn.png", 20, 10, Color.Green)
            b.m_srcfilenameUp = h.Image("src.png", 20, 10, Color.White)
            b.AddMask(0, h.Image("mask.png", 20, 10, Color.White), "GlobalColor2")
            r = h.Reload()
            Dim file As String = Nothing
            Dim col As String = Nothing
            ' This reads state 0 (up), mask 0, the mask added above.
            r.GetMask(0, 0, file, col)
            ' Only the down file was set, so the up file must reload as empty, while the other
            ' paths are compared with whatever form the setters stored.
            Assert.Equal({CStr(OBJBut.ButBitmap), b.m_FilenameDn, "", b.m_srcfilenameUp, b.m_masksUp(0).filename, "GlobalColor2"}, {CStr(r.m_style), r.m_FilenameDn, r.m_FilenameUp, r.m_srcfilenameUp, file, col})
        End Using
    End Sub

    <Fact>
    Public Sub ExportsImagesCssHtmlAndScript()
        Using h As New Host
            ' The arguments are the CSS position text, the id But1, and the box 20, 20, 159 x 35.
            Dim css() As String = h.Export(Sub(fio) h.Button.ExportCSSObject(fio, "{left:20px;}", "", "But1", 1, True, 20, 20, 159, 35))
            Assert.Equal("#But1{left:20px;background:url('buttons/index_But1.png');background-repeat:no-repeat;}", css(0))
            ' The exported strip holds three 159-pixel frames side by side, so the background is
            ' shifted by -159 for Down and -318 for Over, and the image is 477 wide.
            Assert.Contains("#But1.Down {background-position: -159px 0;}", css)
            Assert.Contains("#But1.Over {background-position: -318px 0;}", css)
            Using strip As Image = Image.FromFile(Path.Combine(h.Folder, "buttons", "index_But1.png"))
                Assert.Equal(3 * 159, strip.Width)
            End Using
            Dim html() As String = h.Export(Sub(fio) h.Button.ExportHTMLLayoutObjectPre(fio, "", "", "", "But1", 0))
            Assert.Equal({"<div id='But1' class='Up'><p></p><div id='lBut1Up'></div></div>"}, html)
            Dim script() As String = h.Export(Sub(fio) h.Button.ExportToDHTML(fio, "But1", "'But1','But1',20,20,159,35,1,0,0,0"))
            ' The expected line fixes the exact argument list that the export builds from the one
            ' it is given.
            Assert.Equal({"LMObjects[objindex++] = LMButton('But1','But1',20,20,159,35,1,null,null,0,0,0,0,0);"}, script)
            ' A script function named after the object and one of its Init events,
            ' But1_WhenButtonDown, counts as the button doing something.
            h.Kernel.LMScript = "function But1_WhenButtonDown() { go(); }"
            Assert.True(h.Button.IsLinksDoingSometing())
        End Using
    End Sub

    <Fact>
    Public Sub TabSwitchesStylesWithUndo()
        Using h As New Host
            Dim tab As TabPage = h.ShowTab()
            ' Setting Checked runs the tab's handlers at once, and each style change logs one undo
            ' entry, so the count is 1 here and 2 after the image style.
            Host.Find(Of RadioButton)(tab, "rad3D").Checked = True
            Assert.Equal(OBJBut.But3D, h.Button.m_style)
            Assert.Equal({"modify But1"}, h.Kernel.UndoLog)
            Host.Find(Of RadioButton)(tab, "radImage").Checked = True
            Assert.Equal(OBJBut.ButBitmap, h.Button.m_style)
            Assert.Equal(2, h.Kernel.UndoLog.Count)
            Host.Find(Of RadioButton)(tab, "radInvisible").Checked = True
            Host.Find(Of RadioButton)(tab, "rad2D").Checked = True
            ' Visible reads true only when the box and all its parents are shown, which the Host
            ' window is.
            Assert.True(Host.Find(Of CheckBox)(tab, "chk2state").Visible)
        End Using
    End Sub

    ''' <summary>
    ''' The test runs once closing the label dialog with OK and once with Cancel.
    ''' </summary>
    <Theory, InlineData(True), InlineData(False)>
    Public Sub LabelDialogCopiesBackOnOkOnly(ByVal ok As Boolean)
        Using h As New Host
            Dim tab As TabPage = h.ShowTab()
            ' PerformClick below blocks in the modal dialog, so a WinForms timer, which ticks on
            ' the UI thread inside that dialog's message loop, fills in and closes the form.
            Dim timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       Dim frm As FormLabelProp = Application.OpenForms.OfType(Of FormLabelProp)().FirstOrDefault()
                                       If frm Is Nothing Then Return
                                       ' The timer is stopped at once so that later ticks cannot
                                       ' act on the dialog a second time.
                                       timer.Stop()
                                       ' Xvfb has no window manager to activate the dialog: do what activation does.
                                       GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {EventArgs.Empty})
                                       Host.Find(Of CheckBox)(frm, "PressCheckUseRaisedText").Checked = False
                                       Host.Find(Of TextBox)(frm, "txtPressed").Text = "Down"
                                       Host.Find(Of Button)(frm, If(ok, "ButOk", "ButCancel")).PerformClick()
                                   End Sub
            timer.Start()
            Host.Find(Of Button)(tab, "Button1").PerformClick()
            timer.Dispose()
            ' On Cancel nothing is copied back, so the down text stays empty and the use-up-text
            ' flag keeps its default of True.
            Assert.Equal(If(ok, "Down", ""), h.Button.m_labeldn.text)
            Assert.Equal(Not ok, h.Button.m_DownUseTxtUpText)
        End Using
    End Sub

    <Fact>
    Public Sub InPlaceEditingCommitsOnEnter()
        Using h As New Host
            h.Obj.IsSelected = True
            ' The page panel's client point, 10 pixels inside the object's corner, is converted to
            ' screen coordinates because DoubleClick takes screen coordinates.
            Dim screen As Point = h.Page.PointToScreen(New Point(h.Obj.x + 10, h.Obj.y + 10))
            h.Button.DoubleClick(screen.X, screen.Y)
            Dim box As TextBox = h.Page.Controls.OfType(Of TextBox)().Single()
            ' Pending window messages are processed so that the text box has finished opening
            ' before its text is set.
            Application.DoEvents()
            box.Text = "Hello"
            ' Invoking OnKeyPress with character 13 raises KeyPress as if Enter were typed,
            ' without needing real keyboard input.
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New KeyPressEventArgs(Chr(13))})
            ' Messages are processed again so that the commit and removal of the box have run
            ' before the asserts.
            Application.DoEvents()
            Assert.Equal("Hello", h.Button.m_labelup.text)
            Assert.Empty(h.Page.Controls.OfType(Of TextBox)())
        End Using
    End Sub

    <Fact>
    Public Sub CopiesButtonsAndManagesMasks()
        Using h As New Host
            Dim b As OBJBut = h.Button
            Dim n As Integer
            Dim file As String = Nothing
            Dim col As String = Nothing
            b.m_style = OBJBut.ButBitmap
            b.m_labelup.text = "Go"
            b.m_labelup.lf.col = Color.Red
            b.AddMask(0, "a.png", "GlobalColor1")
            b.AddMask(0, "b.png", "ARGB:FF00FF00")
            b.GetNMasks(0, n)
            ' Index 1 is the second mask added, which shows that masks keep the order in which
            ' they were added.
            b.GetMask(0, 1, file, col)
            Assert.Equal({"2", "b.png", "ARGB:FF00FF00"}, {CStr(n), file, col})

            Dim copy As New OBJBut
            copy.Init(New CLMObject(h.Kernel, "But2"))
            copy.CopyFrom(b)
            Assert.Equal(OBJBut.ButBitmap, copy.m_style)
            ' The copy holds the very same mask list object as the source, not a duplicate of it.
            Assert.Same(b.m_masksUp, copy.m_masksUp)
            Assert.Equal({"Go", b.m_labelup.lf.fontcolorStr}, {copy.m_labelup.text, copy.m_labelup.lf.fontcolorStr})

            b.ClearMasks(0)
            b.GetNMasks(0, n)
            Assert.Equal(0, n)
            b.AddMask(0, "a.png", "GlobalColor1")
            ' Setting a ready-made up image clears the up masks again and loads that image into
            ' m_bmpUp.
            b.FilenameUp = h.Image("up.png", 40, 20, Color.Red)
            b.GetNMasks(0, n)
            Assert.Equal(0, n)
            Assert.True(b.m_bmpUp.Active)
        End Using
    End Sub

    <Fact>
    Public Sub HandsEventsToTheActionsTabAndClosesTheEditorOnMove()
        Using h As New Host
            Dim tab As New RecordingTab
            h.Button.SetTabActions(tab)
            Assert.Equal({"WhenButtonDown", "WhenButtonUp"}, tab.Names)
            Assert.Equal("When the button is released", tab.Descriptions(1))
            Assert.True(tab.Visible)

            h.Obj.IsSelected = True
            h.Button.m_labelup.text = "Go"
            ' Once the label text is set, a double-click on the selected object opens one in-place
            ' text box on the page.
            h.Button.DoubleClick(0, 0)
            Assert.Single(h.Page.Controls.OfType(Of TextBox)())
            ' Only the message number matters here; the three parameters are zero.
            h.Button.WindowsMessage(WM_MOVE, 0, 0, 0)
            Assert.Empty(h.Page.Controls.OfType(Of TextBox)())
        End Using
    End Sub
End Class
