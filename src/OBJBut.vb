' Models a web-page button object for a page editor, with three visual states (up, pressed,
' hovered) in four styles: invisible, flat 2D, bevelled 3D, and image-based with optional colour
' masks. The nested Label class places one state's caption. Its placement arithmetic serves both
' on-screen drawing and the CSS offsets written on export. Editor painting goes from Draw or
' DrawThumbnail through SelectiveDraw into a per-state dispatcher and then a per-style routine.
' HTML export renders each state to a PNG, merges them into one horizontal strip, and writes CSS,
' HTML and a script call that switch between strip offsets. Init must run first, because it stores
' the object wrapper and kernel and creates the three caption fonts that drawing, saving and
' exporting dereference.
Imports KernelManageObject
Imports KernFileIO
Imports LMUtilRes11
Imports LMWebCreatorKernelRes11
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports LMWebCreatorCommon.Context
Imports LMWebCreatorCommon.Context.Pages
Imports System.Drawing.Drawing2D

Public Class OBJBut
    Inherits CLMManageObject

    ''' <summary>
    ''' Filled by Init through GetKernel; every file import, palette lookup and path conversion in
    ''' this class goes through it.
    ''' </summary>
    Public m_kernel As LMHypKernelWrp11.CLMKernel

    ''' <summary>
    ''' Standard Windows message codes; WindowsMessage compares against WM_MOVE and WM_SIZE to close
    ''' the in-place caption editor.
    ''' </summary>
    Private Const WM_MOVE = &H3
    Private Const WM_SIZE = &H5
    Private Const WM_LBUTTONUP = &H202
    Private Const GFL_LOCAL = 1
    Private Const GFL_UNC = 4

    ''' <summary>
    ''' Helper instance used by MergeImage for its OptimiseFileCompare call.
    ''' </summary>
    Private m_vbh As New LMWebCreatorKernelRes11.VBHelpers
    ''' <summary>
    ''' Supplies the localized descriptions of the two events that AddEvents registers.
    ''' </summary>
    Private m_ResMan As System.Resources.ResourceManager = New System.Resources.ResourceManager("EldaVo.strings", Me.GetType().Assembly)

    ''' <summary>
    ''' One state's caption: its text, font, anchor position, shadow style and extra pixel offset.
    ''' Draw positions it for GDI painting and GetCSSSetting repeats the same arithmetic for HTML
    ''' export, so the two stay in step.
    ''' </summary>
    Public Class Label
        Public m_text As String = ""
        Public lf As CLogFont
        ''' <summary>
        ''' Anchor code read by the Select Case in Draw and GetCSSSetting: 0 centre, 1 left middle,
        ''' 2 top centre, 3 right middle, 4 bottom centre, 5 top left, 6 top right, 7 bottom left, 8
        ''' bottom right. Any other value leaves labelx and labely at 0, so the text sits at the
        ''' corner plus dx/dy.
        ''' </summary>
        Public position As Integer
        ''' <summary>
        ''' Shadow code: 0 paints a white copy one pixel down-right under the text, 2 one pixel
        ''' up-left, and 1 (the default) paints no copy.
        ''' </summary>
        Public textstyle As Integer = 1
        ''' <summary>
        ''' dx and dy are added after anchoring, both when drawing and in the exported CSS; Init
        ''' sets them to 1 on the pressed-state label.
        ''' </summary>
        Public dx As Integer
        Public dy As Integer

        Public Property text() As String
            Get
                Return m_text
            End Get
            Set(ByVal value As String)
                m_text = value
            End Set
        End Property

        ''' <summary>
        ''' Copies text, position, shadow style, offsets and only the colour string of the source
        ''' font. The new font is always Arial, height -11, weight 400, whatever face, size or
        ''' weight the source had. GetLabelDown, GetLabelOver and OBJBut.CopyFrom inherit this
        ''' reset.
        ''' </summary>
        Public Sub CopyFrom(ByVal objfrom As Label)
            text = objfrom.text
            lf = New CLogFont("Arial", -11, 400)
            lf.fontcolorStr = objfrom.lf.fontcolorStr
            position = objfrom.position
            textstyle = objfrom.textstyle
            dx = objfrom.dx
            dy = objfrom.dy
        End Sub

        Public Sub Draw(ByVal gc As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean, ByVal zoom As Double)
            Dim labelx As Integer
            Dim labely As Integer

            ' An empty caption or a fully transparent colour returns before any font is created,
            ' so nothing needs disposing on these paths.
            If text = "" Then
                Return
            End If

            If lf.col.A = 0 Then Exit Sub

            ' For thumbnails the height is scaled only while CreateFont runs and then restored, so
            ' the stored height never changes. For example, -11 at zoom 0.5 gives CInt(-5.5 + 0.5)
            ' = -5.
            Dim oldh As Long = lf.lfHeight
            If stretchlabel Then
                lf.lfHeight = CInt(lf.lfHeight * zoom + 0.5)
            End If
            Dim f As Font = lf.CreateFont()
            lf.lfHeight = oldh
            ' The measured size of the possibly scaled font drives every anchor below, so
            ' stretched thumbnails stay centred.
            Dim size As SizeF = gc.MeasureString(text, f)
            Dim w As Integer = CInt(size.Width)
            Dim h As Integer = CInt(size.Height)

            ' Worked example with wi = 100 and a measured width of 40: position 0 gives Int(60 / 2
            ' + 0.5) = 30, and position 3 gives 100 - 40 - 3 = 57. Edge anchors keep a 3-pixel
            ' margin.
            Select Case position
                Case 0
                    labelx = CInt(Int((wi - w) / 2 + 0.5))
                    labely = CInt(Int((hi - h) / 2 + 0.5))
                Case 1
                    labelx = 3
                    labely = CInt(Int((hi - h) / 2 + 0.5))
                Case 2
                    labelx = CInt(Int((wi - w) / 2 + 0.5))
                    labely = 3
                Case 3
                    labelx = wi - w - 3
                    labely = CInt(Int((hi - h) / 2 + 0.5))
                Case 4
                    labelx = CInt(Int((wi - w) / 2 + 0.5))
                    labely = hi - h - 3
                Case 5
                    labelx = 3
                    labely = 3
                Case 6
                    labelx = wi - w - 3
                    labely = 3
                Case 7
                    labelx = 3
                    labely = hi - h - 3
                Case 8
                    labelx = wi - w - 3
                    labely = hi - h - 3
            End Select

            ' PreserveGraphicsClipping makes TextRenderer honour the clip set just below. NoPrefix
            ' keeps an ampersand in the caption literal instead of turning it into an underline
            ' marker.
            Dim flag As TextFormatFlags = TextFormatFlags.PreserveGraphicsClipping Or TextFormatFlags.NoPrefix

            ' The clip is inset one pixel on every side, so caption pixels never land on the
            ' outermost ring where the 3D and 2D routines draw their frame lines.
            gc.SetClip(New Rectangle(xi + 1, yi + 1, wi - 2, hi - 2))

            Dim xt As Integer = xi + labelx + dx
            Dim yt As Integer = yi + labely + dy

            ' The white shadow copy is painted before the coloured text so the real caption ends
            ' on top.
            Select Case textstyle
                Case 0
                    TextRenderer.DrawText(gc, text, f, New Point(xt + 1, yt + 1), Color.White, flag)
                Case 1
                Case 2
                    TextRenderer.DrawText(gc, text, f, New Point(xt - 1, yt - 1), Color.White, flag)
            End Select
            TextRenderer.DrawText(gc, text, f, New Point(xt, yt), lf.col, flag)

            ' The clip is reset so later drawing on the same Graphics is not confined to this
            ' button. The font created above is owned here and disposed.
            gc.ResetClip()
            f.Dispose()
        End Sub

        ''' <summary>
        ''' Produces CSS fragments for one caption using the same anchor rules as Draw, but measured
        ''' with the unscaled font on a screen Graphics. ExportCSSObject compares these strings
        ''' between states, so equal settings must produce byte-identical fragments.
        ''' </summary>
        Public Sub GetCSSSetting(ByVal w As Integer, ByVal h As Integer, ByRef cssNormalBold As String, ByRef cssItalic As String, ByRef cssUnderline As String, ByRef cssFontName As String, ByRef cssFontSize As String, ByRef cssTextColor As String, ByRef cssPosition As String, ByRef cssStylePosition As String)
            Dim labelx As Integer
            Dim labely As Integer

            Dim fontsize As Integer

            ' The font height is made positive and never zero: -11 becomes 11 and then
            ' "font-size:11px;", and 0 becomes 1.
            fontsize = CInt(lf.lfHeight)
            If fontsize = 0 Then fontsize = 1
            If fontsize < 0 Then fontsize = -fontsize

            ' Only an exact weight of 700 yields bold; every other weight, including heavier ones,
            ' is written as normal.
            If lf.lfWeight = 700 Then
                cssNormalBold = "font-weight:bold;"
            Else
                cssNormalBold = "font-weight:normal;"
            End If
            ' The italic and underline fragments are assigned only when the flag is 1; otherwise
            ' the ByRef arguments keep whatever the caller passed in.
            If lf.lfItalic = 1 Then cssItalic = "font-style:italic;"
            If lf.lfUnderline = 1 Then cssUnderline = "text-decoration:underline;"

            Dim r As Integer = lf.col.R
            Dim g As Integer = lf.col.G
            Dim b As Integer = lf.col.B

            Dim f As Font = lf.CreateFont()
            ' A Graphics from a null window handle is screen-compatible and is used here only for
            ' measuring.
            Dim imgf As Graphics = Graphics.FromHwnd(Nothing)
            Dim size As SizeF = imgf.MeasureString(text, f)
            imgf.Dispose()
            f.Dispose()
            Dim w_ As Integer = CInt(size.Width)
            Dim h_ As Integer = CInt(size.Height)

            Dim centeringtext As String = ""

            Select Case position
                Case 0
                    labelx = CInt(Int((w - w_) / 2 + 0.5))
                    labely = CInt(Int((h - h_) / 2 + 0.5))
                    centeringtext = "text-align: center;"
                Case 1
                    labelx = 3
                    labely = CInt(Int((h - h_) / 2 + 0.5))
                    centeringtext = "text-align: left;"
                Case 2
                    labelx = CInt(Int((w - w_) / 2 + 0.5))
                    labely = 3
                    centeringtext = "text-align: center;"
                Case 3
                    labelx = w - w_ - 3
                    labely = CInt(Int((h - h_) / 2 + 0.5))
                    centeringtext = "text-align: right;"
                Case 4
                    labelx = CInt(Int((w - w_) / 2 + 0.5))
                    labely = h - h_ - 3
                    centeringtext = "text-align: center;"
                Case 5
                    centeringtext = "text-align: left;"
                    labelx = 3
                    labely = 3
                Case 6
                    centeringtext = "text-align: right;"
                    labelx = w - w_ - 3
                    labely = 3
                Case 7
                    centeringtext = "text-align: left;"
                    labelx = 3
                    labely = h - h_ - 3
                Case 8
                    centeringtext = "text-align: right;"
                    labelx = w - w_ - 3
                    labely = h - h_ - 3
            End Select

            ' Export adds 3 pixels horizontally and 1 vertically to the drawn placement. Position
            ' 5 with zero offsets therefore gives "top:4px;left:6px;".
            Dim xt As Integer = labelx + dx + 3
            Dim yt As Integer = labely + dy + 1

            cssPosition = "top:" + CStr(yt) + "px;" + "left:" + CStr(xt) + "px;"

            ' cssStylePosition places the white shadow element one pixel from the caption,
            ' matching Draw. It is empty for style 1, and ExportCSSObject skips empty fragments. A
            ' style outside 0..2 leaves the argument as passed.
            Select Case textstyle
                Case 0
                    cssStylePosition = "top:" + CStr(yt + 1) + "px;" + "left:" + CStr(xt + 1) + "px;"
                Case 1
                    cssStylePosition = ""
                Case 2
                    cssStylePosition = "top:" + CStr(yt - 1) + "px;" + "left:" + CStr(xt - 1) + "px;"
            End Select

            ' A tilde in the stored face name is turned into a space for CSS.
            cssFontName = "font-family:" + lf.lfFaceName.Replace("~", " ") + ";"
            cssFontSize = "font-size:" + CStr(fontsize) + "px;"
            ' Each channel is forced to two hex digits; for example R = 10 gives Hex "A", then
            ' "00A", and Right keeps "0A".
            cssTextColor = "color:#" + _
                Right("00" + Hex(r), 2) + _
                Right("00" + Hex(g), 2) + _
                Right("00" + Hex(b), 2) + ";"
        End Sub
    End Class

    ''' <summary>
    ''' Style codes stored in m_style. Save writes the code first, and every drawing and export
    ''' switch branches on it. The draw dispatchers send any unknown code to the image-style
    ''' routines.
    ''' </summary>
    Public Const ButInvisible = 0
    Public Const But2D = 1
    Public Const But3D = 2
    Public Const ButBitmap = 3
    ''' <summary>
    ''' Exposes only the 2D and image codes under enum names; the invisible and 3D codes have no
    ''' member.
    ''' </summary>
    Public Enum e_TYPESTYLE
        TYPESTYLEBUT_2D = But2D
        TYPESTYLEBUT_IMAGE = ButBitmap
    End Enum
    ''' <summary>
    ''' Determines which drawing routine, Save block and export image set apply.
    ''' </summary>
    Public m_style As Integer = But2D

    Public m_labelup As New Label ' objet label pour le centrage
    Public m_labeldn As New Label
    Public m_labelover As New Label

    ''' <summary>
    ''' Down and Over reuse flags. TxtUpText reuses the up caption text. TxtUpSetting reuses the up
    ''' shadow style, position and colour. 2DUpColorSetting makes the 2D routines use the up border
    ''' width, border colour and background. Save writes each flag as 0 or 1.
    ''' </summary>
    Public m_DownUseTxtUpSetting As Boolean = True
    Public m_DownUseTxtUpText As Boolean = True
    Public m_DownUse2DUpColorSetting As Boolean = False
    Public m_OverUseTxtUpSetting As Boolean = True
    Public m_OverUseTxtUpText As Boolean = True
    Public m_OverUse2DUpColorSetting As Boolean = False

    ''' <summary>
    ''' Per-state 2D look: an integer pen width plus palette colour names, which FindColorInPalette
    ''' resolves at draw and export time rather than when stored.
    ''' </summary>
    Public m_EpaisseurUp As Integer = 1
    Public m_ContourUp As String = "GlobalColor1"
    Public m_BackgroundUp As String = "ARGB:80FFFFFF"
    Public m_EpaisseurDn As Integer = 1
    Public m_ContourDn As String = "GlobalColor1"
    Public m_BackgroundDn As String = "ARGB:E6FFFFFF"
    Public m_EpaisseurOver As Integer = 1
    Public m_ContourOver As String = "GlobalColor1"
    Public m_BackgroundOver As String = "ARGB:B2FFFFFF"

    ''' <summary>
    ''' When both m_is2state and m_initpress are set, the editor paints the pressed look.
    ''' ExportToDHTML passes both to the page script, and Save writes them as 0/1.
    ''' </summary>
    Public m_is2state As Boolean = False
    Public m_initpress As Boolean = False

    ''' <summary>
    ''' Read only by ExportCSSObject, where it swaps the up and down image names for a two-state
    ''' button.
    ''' </summary>
    Public m_ispressed As Boolean = False

    ''' <summary>
    ''' Image file per state. It is assigned through the Filename properties, which also import the
    ''' file and load it, or directly by CopyFrom.
    ''' </summary>
    Public m_FilenameUp As String = ""
    Public m_FilenameDn As String = ""
    Public m_FilenameOver As String = ""

    ''' <summary>
    ''' Colour masks per state. When a state has masks, ReGenerate rebuilds that state's bitmap with
    ''' ApplyMaskColor over the matching source file instead of using a plain image.
    ''' </summary>
    Public m_masksUp() As CMask = {}
    Public m_masksDn() As CMask = {}
    Public m_masksOver() As CMask = {}

    Public m_srcfilenameUp As String = ""
    Public m_srcfilenameDn As String = ""
    Public m_srcfilenameOver As String = ""
    ''' <summary>
    ''' Loaded images per state. Active = False means nothing is loaded, and the bitmap draw
    ''' routines then reload from the file name or regenerate from masks on demand.
    ''' </summary>
    Public m_bmpUp As New CBmp
    Public m_bmpDn As New CBmp
    Public m_bmpOver As New CBmp

    ''' <summary>
    ''' Options panel, created on the first ShowTabElement and disposed by Destroy.
    ''' </summary>
    Private m_tabelem As TabButton

    ''' <summary>
    ''' Returns a fresh Label built from the down label and then overridden with up values as the
    ''' reuse flags say. Because Label.CopyFrom resets the font to Arial -11 regular, only the
    ''' colour survives from either label. The copy is throwaway, so callers never change m_labeldn
    ''' through it.
    ''' </summary>
    Private Function GetLabelDown() As Label
        Dim l As Label

        l = New Label
        l.CopyFrom(m_labeldn)
        If m_DownUseTxtUpText Then
            l.text = m_labelup.text
        End If
        If m_DownUseTxtUpSetting Then
            l.textstyle = m_labelup.textstyle
            l.position = m_labelup.position
            l.lf.fontcolorStr = m_labelup.lf.fontcolorStr
        End If
        Return l
    End Function

    ''' <summary>
    ''' Same derivation as GetLabelDown, but from the hover label and the Over reuse flags.
    ''' </summary>
    Private Function GetLabelOver() As Label
        Dim l As Label

        l = New Label
        l.CopyFrom(m_labelover)
        If m_OverUseTxtUpText Then
            l.text = m_labelup.text
        End If
        If m_OverUseTxtUpSetting Then
            l.textstyle = m_labelup.textstyle
            l.position = m_labelup.position
            l.lf.fontcolorStr = m_labelup.lf.fontcolorStr
        End If
        Return l
    End Function

    ''' <summary>
    ''' Appends two event names to the object's current list, keeping names and descriptions at
    ''' matching indexes. With 3 existing events, both arrays grow to 5 and the new entries take
    ''' indexes 3 and 4.
    ''' </summary>
    Private Sub AddEvents()
        Dim eventname() As String
        Dim eventdescription() As String
        m_objectwrp.GetEventsName(eventname)
        m_objectwrp.GetEventsDescription(eventdescription)
        Dim count As Integer = eventname.Count
        ReDim Preserve eventname(0 To count + 1)
        ReDim Preserve eventdescription(0 To count + 1)
        eventname(count) = "WhenButtonDown"
        eventdescription(count) = m_ResMan.GetString("RES_BUTTONDOWN")
        eventname(count + 1) = "WhenButtonUp"
        eventdescription(count + 1) = m_ResMan.GetString("RES_BUTTONUP")
        m_objectwrp.SetEventsNameDescription(eventname, eventdescription)
    End Sub

    ''' <summary>
    ''' Must be the first call: m_objectwrp reads m_privateobjectwrp, so the wrapper is stored
    ''' before the kernel is fetched from it. The three caption fonts start as Nothing and are
    ''' created here, because Draw, Save and the export code read lf without checking it.
    ''' </summary>
    Public Overrides Sub Init(ByVal objet As Object)
        m_privateobjectwrp = objet
        m_objectwrp.GetKernel(m_kernel)
        Me.m_netcomclass = New ButPropertyClass(m_objectwrp, Me)

        m_labelup.lf = New CLogFont("Arial", -11, 400)
        m_labeldn.lf = New CLogFont("Arial", -11, 400)
        m_labelover.lf = New CLogFont("Arial", -11, 400)

        ' The pressed caption is shifted one pixel right and down by default.
        m_labeldn.dx = 1
        m_labeldn.dy = 1

        AddEvents()
        SupportsAlternate = True
        SupportsApparition = True
    End Sub

    Private Sub LoadTabElem()
        m_tabelem = New TabButton(Me, m_objectwrp)
        m_tabelem.BackColor = Color.FromKnownColor(KnownColor.Control)
        m_tabelem.ForeColor = Color.FromKnownColor(KnownColor.WindowText)
        m_tabelem.Init()
    End Sub

    Public Overrides ReadOnly Property ObjectName() As String
        Get
            ' Before Init has stored the wrapper, the name is an empty string.
            If m_objectwrp Is Nothing Then
                Return ""
            Else
                Return m_objectwrp.objectname
            End If
        End Get
    End Property

    Public ReadOnly Property m_objectwrp As LMHypKernelWrp11.CLMObject
        Get
            Return m_privateobjectwrp
        End Get
    End Property

    ''' <summary>
    ''' On activation an image-style button whose up image is not loaded rebuilds its masked images;
    ''' the result is always False.
    ''' </summary>
    Public Overrides Function OnActivated() As Boolean
        If m_bmpUp.Active = False And m_style = ButBitmap Then
            ReGenerate()
        End If

        Return False
    End Function

    ''' <summary>
    ''' idxbut is a String compared against numeric cases, so "1" converts and selects the down
    ''' state. Any other value changes nothing.
    ''' </summary>
    Public Sub SetMaskSource(ByVal idxbut As String, ByVal filename As String)
        Select Case idxbut
            Case 0
                m_srcfilenameUp = filename
            Case 1
                m_srcfilenameDn = filename
            Case 2
                m_srcfilenameOver = filename
        End Select
    End Sub

    ''' <summary>
    ''' An unknown state index reports 0 masks.
    ''' </summary>
    Public Sub GetNMasks(ByVal idxbut As Integer, ByRef count As Integer)
        Select Case idxbut
            Case 0
                count = m_masksUp.Count
            Case 1
                count = m_masksDn.Count
            Case 2
                count = m_masksOver.Count
            Case Else
                count = 0
        End Select
    End Sub

    ''' <summary>
    ''' idx must lie within the chosen state's mask array. An unknown state index leaves both
    ''' outputs as passed.
    ''' </summary>
    Public Sub GetMask(ByVal idxbut As Integer, ByVal idx As Integer, ByRef filename As String, ByRef color As String)
        Select Case idxbut
            Case 0
                filename = m_masksUp(idx).filename
                color = m_masksUp(idx).maskcolor.name
            Case 1
                filename = m_masksDn(idx).filename
                color = m_masksDn(idx).maskcolor.name
            Case 2
                filename = m_masksOver(idx).filename
                color = m_masksOver(idx).maskcolor.name
        End Select
    End Sub

    ''' <summary>
    ''' ReDim to upper bound -1 yields a zero-length array, so Count becomes 0 and ReGenerate and
    ''' Save skip that state.
    ''' </summary>
    Public Sub ClearMasks(ByVal idxbut As Integer)
        Select Case idxbut
            Case 0
                ReDim m_masksUp(-1)
            Case 1
                ReDim m_masksDn(-1)
            Case 2
                ReDim m_masksOver(-1)
        End Select
    End Sub

    ''' <summary>
    ''' Grows the chosen array by one and fills the new last slot. An empty array (Count 0) becomes
    ''' ReDim 0 To 0, and the mask lands at index 0. An unknown state index builds the mask and
    ''' discards it.
    ''' </summary>
    Public Sub AddMask(ByVal idxbut As Integer, ByVal filename As String, ByVal color As String)
        Dim mask As New CMask
        mask.filename = filename
        mask.maskcolor.name = color
        Select Case idxbut
            Case 0
                ReDim Preserve m_masksUp(0 To m_masksUp.Count)
                m_masksUp(m_masksUp.Count - 1) = mask

            Case 1
                ReDim Preserve m_masksDn(0 To m_masksDn.Count)
                m_masksDn(m_masksDn.Count - 1) = mask

            Case 2
                ReDim Preserve m_masksOver(0 To m_masksOver.Count)
                m_masksOver(m_masksOver.Count - 1) = mask

        End Select
    End Sub

    ''' <summary>
    ''' Order matters: the masks and source name are cleared first, so the draw routines no longer
    ''' regenerate this state from masks. The file is imported into the project's BUTTONS folder
    ''' before it is stored and loaded.
    ''' </summary>
    Public Property FilenameUp() As String
        Get
            Return m_FilenameUp
        End Get
        Set(ByVal value As String)
            ReDim m_masksUp(-1)
            m_srcfilenameUp = ""
            m_kernel.ImportFileToProject(value, "BUTTONS")
            m_FilenameUp = value
            m_bmpUp = New CBmp(m_FilenameUp)
        End Set
    End Property

    ''' <summary>
    ''' Same sequence as FilenameUp, for the pressed state.
    ''' </summary>
    Public Property FilenameDn() As String
        Get
            Return m_FilenameDn
        End Get
        Set(ByVal value As String)
            ReDim m_masksDn(-1)
            m_srcfilenameDn = ""
            m_kernel.ImportFileToProject(value, "BUTTONS")
            m_FilenameDn = value
            m_bmpDn = New CBmp(m_FilenameDn)
        End Set
    End Property

    ''' <summary>
    ''' Same sequence as FilenameUp, for the hover state.
    ''' </summary>
    Public Property FilenameOver() As String
        Get
            Return m_FilenameOver
        End Get
        Set(ByVal value As String)
            ReDim m_masksOver(-1)
            m_srcfilenameOver = ""
            m_kernel.ImportFileToProject(value, "BUTTONS")
            m_FilenameOver = value
            m_bmpOver = New CBmp(m_FilenameOver)
        End Set
    End Property

    ''' <summary>
    ''' Parsing is delegated to CLoadOld; any exception during loading is reported as False.
    ''' </summary>
    Public Overrides Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Try
            Dim cload As New CLoadOld(Me, m_kernel)
            Return cload.Load(fio)
        Catch
            Return False
        End Try
    End Function

    Public Overrides Function SetPageMarkerTag() As String
        Return "BOUTON {"
    End Function

    ''' <summary>
    ''' Writes one string per call. The order is: style; flag line; a style block (2D and image
    ''' styles only); three caption blocks; then mask sections. 3D and invisible buttons go straight
    ''' from the flag line to the captions.
    ''' </summary>
    Public Overrides Function Save(ByVal fio As KernFileIO.KernFileIO) As Boolean
        fio.WriteString(CStr(m_style))
        ' Booleans are written as -CInt(value): True is -1 in VB, so a pressed two-state button
        ' writes "1 1 0 0".
        fio.WriteString(CStr(-CInt(m_is2state)) + " " + CStr(-CInt(m_initpress)) + " 0 0")
        If m_style = But2D Then
            fio.WriteString(m_ContourUp)
            fio.WriteString(m_BackgroundUp)
            fio.WriteString(CStr(m_EpaisseurUp) + " 0 0 0")

            fio.WriteString(m_ContourDn)
            fio.WriteString(m_BackgroundDn)
            fio.WriteString(CStr(m_EpaisseurDn) + " " + CStr(-CInt(m_DownUse2DUpColorSetting)) + " 0 0")

            fio.WriteString(m_ContourOver)
            fio.WriteString(m_BackgroundOver)

            fio.WriteString(CStr(m_EpaisseurOver) + " " + CStr(-CInt(m_OverUse2DUpColorSetting)) + " 0 0")

        ElseIf m_style = ButBitmap Then
            ' An empty file name is written as NULL and others as project-relative paths. The
            ' three "0 0 0 0" lines per state and the final NULL are fixed filler in the format.
            If m_FilenameUp = "" Then
                fio.WriteString("NULL")
            Else
                fio.WriteString(m_kernel.FileToRelatifPath(m_FilenameUp))
            End If
            fio.WriteString("0 0 0 0")
            fio.WriteString("0 0 0 0")
            fio.WriteString("0 0 0 0")

            If m_FilenameDn = "" Then
                fio.WriteString("NULL")
            Else
                fio.WriteString(m_kernel.FileToRelatifPath(m_FilenameDn))
            End If
            fio.WriteString("0 0 0 0")
            fio.WriteString("0 0 0 0")
            fio.WriteString("0 0 0 0")

            If m_FilenameOver = "" Then
                fio.WriteString("NULL")
            Else
                fio.WriteString(m_kernel.FileToRelatifPath(m_FilenameOver))
            End If
            fio.WriteString("0 0 0 0")
            fio.WriteString("0 0 0 0")
            fio.WriteString("0 0 0 0")
            fio.WriteString("NULL")
        End If

        ' An empty caption is written as NULL; otherwise the text is prefixed with "TT:".
        If m_labelup.text = "" Then
            fio.WriteString("NULL")
        Else
            fio.WriteString("TT:" + m_labelup.text)
        End If
        fio.WriteString(CStr(m_labelup.textstyle) + " " + CStr(m_labelup.position) + " " + CStr(m_labelup.dx) + " " + CStr(m_labelup.dy))
        fio.WriteString(m_labelup.lf.fontStr)

        ' Alpha is stored inverted as 1 - A/255: an opaque colour (255) writes 0 and a fully
        ' transparent one writes 1.
        fio.WriteString(CStr(m_labelup.lf.col.R) + " " + CStr(m_labelup.lf.col.G) + " " + CStr(m_labelup.lf.col.B) + " " + CStr(1 - m_labelup.lf.col.A / 255))

        If m_labeldn.text = "" Then
            fio.WriteString("NULL")
        Else
            fio.WriteString("TT:" + m_labeldn.text)
        End If
        fio.WriteString(CStr(m_labeldn.textstyle) + " " + CStr(m_labeldn.position) + " " + CStr(m_labeldn.dx) + " " + CStr(m_labeldn.dy))
        fio.WriteString(m_labeldn.lf.fontStr)
        fio.WriteString(CStr(m_labeldn.lf.col.R) + " " + CStr(m_labeldn.lf.col.G) + " " + CStr(m_labeldn.lf.col.B) + " " + CStr(1 - m_labeldn.lf.col.A / 255))

        fio.WriteString(CStr(-CInt(m_DownUseTxtUpSetting)) + " " + CStr(-CInt(m_DownUseTxtUpText)) + " 0 0")

        If m_labelover.text = "" Then
            fio.WriteString("NULL")
        Else
            fio.WriteString("TT:" + m_labelover.text)
        End If
        fio.WriteString(CStr(m_labelover.textstyle) + " " + CStr(m_labelover.position) + " " + CStr(m_labelover.dx) + " " + CStr(m_labelover.dy))
        fio.WriteString(m_labelover.lf.fontStr)
        fio.WriteString(CStr(m_labelover.lf.col.R) + " " + CStr(m_labelover.lf.col.G) + " " + CStr(m_labelover.lf.col.B) + " " + CStr(1 - m_labelover.lf.col.A / 255))

        fio.WriteString(CStr(-CInt(m_OverUseTxtUpSetting)) + " " + CStr(-CInt(m_OverUseTxtUpText)) + " 0 0")

        ' Non-image styles write three zero mask counts. Image styles write, per state, the count,
        ' then a file/colour pair per mask, then the source file only when the count is above 0. A
        ' source containing "Value:" is written unchanged rather than converted to a relative
        ' path.
        If m_style <> ButBitmap Then
            fio.WriteString("0")
            fio.WriteString("0")
            fio.WriteString("0")
        Else
            Dim l As Integer
            Dim i As Integer

            l = m_masksUp.Count
            fio.WriteString(CStr(l))
            For i = 0 To l - 1
                fio.WriteString(m_kernel.FileToRelatifPath(m_masksUp(i).filename))
                fio.WriteString(m_kernel.FileToRelatifPath(m_masksUp(i).maskcolor.name))
            Next
            If l > 0 Then
                If Me.m_srcfilenameUp.IndexOf("Value:") < 0 Then
                    fio.WriteString(m_kernel.FileToRelatifPath(m_srcfilenameUp))
                Else
                    fio.WriteString(m_srcfilenameUp)
                End If
            End If

            l = m_masksDn.Count
            fio.WriteString(CStr(l))
            For i = 0 To l - 1
                fio.WriteString(m_kernel.FileToRelatifPath(m_masksDn(i).filename))
                fio.WriteString(m_kernel.FileToRelatifPath(m_masksDn(i).maskcolor.name))
            Next
            If l > 0 Then
                If Me.m_srcfilenameDn.IndexOf("Value:") < 0 Then
                    fio.WriteString(m_kernel.FileToRelatifPath(m_srcfilenameDn))
                Else
                    fio.WriteString(m_srcfilenameDn)
                End If
            End If

            l = m_masksOver.Count
            fio.WriteString(CStr(l))
            For i = 0 To l - 1
                fio.WriteString(m_kernel.FileToRelatifPath(m_masksOver(i).filename))
                fio.WriteString(m_kernel.FileToRelatifPath(m_masksOver(i).maskcolor.name))
            Next
            If l > 0 Then
                If Me.m_srcfilenameOver.IndexOf("Value:") < 0 Then
                    fio.WriteString(m_kernel.FileToRelatifPath(m_srcfilenameOver))
                Else
                    fio.WriteString(m_srcfilenameOver)
                End If
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Imports the state's image, its mask source and each mask file into the project's BUTTONS
    ''' folder ahead of saving; the ByRef arguments are not reassigned here.
    ''' </summary>
    Public Sub PreSaveFiles(ByRef filename As String, ByRef srcfilename As String, ByRef masks() As CMask)
        Dim idx As Integer

        m_kernel.ImportFileToProject(filename, "BUTTONS")
        m_kernel.ImportFileToProject(srcfilename, "BUTTONS")

        idx = 0
        While idx < masks.Count
            m_kernel.ImportFileToProject(masks(idx).filename, "BUTTONS")
            idx = idx + 1
        End While
    End Sub

    Public Overrides Sub PreSave()
        PreSaveFiles(m_FilenameUp, m_srcfilenameUp, m_masksUp)
        PreSaveFiles(m_FilenameDn, m_srcfilenameDn, m_masksDn)
        PreSaveFiles(m_FilenameOver, m_srcfilenameOver, m_masksOver)
    End Sub

    ''' <summary>
    ''' Covers the area with a semi-transparent trellis hatch so an otherwise invisible button can
    ''' be seen while editing; no caption is drawn.
    ''' </summary>
    Public Sub DrawInvisibleInEdition(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Dim br As HatchBrush

        br = New HatchBrush(HatchStyle.Trellis, Color.FromArgb(128, 75, 75, 75), Color.FromArgb(0, 75, 75, 75))
        graf.FillRectangle(br, xi, yi, wi, hi)
    End Sub

    ''' <summary>
    ''' Paints the background, then an optional border, then the caption. The zoom passed to the
    ''' caption is the drawn width over the object width, so a 159-wide button drawn 80 wide scales
    ''' a stretched font by about 0.5.
    ''' </summary>
    Public Sub Draw2D(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal epaisseur As Integer, ByVal contour As String, ByVal background As String, ByVal label As Label, ByVal stretchlabel As Boolean)
        Dim bgtransparence As Double
        Dim bgr, bgg, bgb, bgnat As Integer
        Dim ctransparence As Double
        Dim cr, cg, cb, cnat As Integer
        Dim alpha As Integer
        Dim aalpha As Integer
        Dim br As SolidBrush
        Dim pn As Pen

        m_kernel.FindColorInPalette(background, bgtransparence, bgr, bgg, bgb, bgnat)
        ' The palette value is scaled to an alpha byte: 1.0 gives 255, and 0.5 gives CInt(127.5) =
        ' 128.
        alpha = CInt(bgtransparence * 255)
        br = New SolidBrush(Color.FromArgb(alpha, bgr, bgg, bgb))
        graf.FillRectangle(br, xi, yi, wi, hi)
        br.Dispose()

        m_kernel.FindColorInPalette(contour, ctransparence, cr, cg, cb, cnat)
        aalpha = CInt(ctransparence * 255)
        ' The border is skipped when its width is 0 or its colour is fully transparent.
        If (epaisseur > 0) And (aalpha > 0) Then
            Dim ddx, ddy As Integer
            Dim dw, dh As Integer
            Dim tddx As Double

            ' Pens are centred on the rectangle edge, so the frame is moved in by about half its
            ' width. Width 3 gives Int(1.75) = 1 and a rectangle wi - 3 wide. Width 1 gives offset
            ' 0 and wi - 1, which covers exactly the pixels xi..xi + wi - 1.
            tddx = Int((epaisseur + 0.5) / 2)
            ddx = xi + CInt(tddx)
            ddy = yi + CInt(tddx)
            dw = wi - epaisseur
            dh = hi - epaisseur

            pn = New Pen(Color.FromArgb(aalpha, cr, cg, cb), epaisseur)
            graf.DrawRectangle(pn, ddx, ddy, dw, dh)
            pn.Dispose()
        End If

        ' The caption is drawn last so it sits above both the fill and the border.
        label.Draw(graf, xi, yi, wi, hi, stretchlabel, wi / m_objectwrp.w)
    End Sub

    Public Sub Draw2DNotPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Draw2D(graf, xi, yi, wi, hi, m_EpaisseurUp, m_ContourUp, m_BackgroundUp, m_labelup, stretchlabel)
    End Sub

    ''' <summary>
    ''' Pressed 2D look: the derived down caption, with either the up or the down colours and width
    ''' depending on m_DownUse2DUpColorSetting.
    ''' </summary>
    Public Sub Draw2DPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Dim l As Label
        Dim epaisseur As Integer
        Dim contour As String
        Dim background As String

        l = GetLabelDown()
        If m_DownUse2DUpColorSetting Then
            epaisseur = m_EpaisseurUp
            contour = m_ContourUp
            background = m_BackgroundUp
        Else
            epaisseur = m_EpaisseurDn
            contour = m_ContourDn
            background = m_BackgroundDn
        End If
        Draw2D(graf, xi, yi, wi, hi, epaisseur, contour, background, l, stretchlabel)
    End Sub

    ''' <summary>
    ''' Hover 2D look, mirroring Draw2DPress with the Over flags and fields.
    ''' </summary>
    Public Sub Draw2DOver(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Dim l As Label
        Dim epaisseur As Integer
        Dim contour As String
        Dim background As String

        l = GetLabelOver()
        If m_OverUse2DUpColorSetting Then
            epaisseur = m_EpaisseurUp
            contour = m_ContourUp
            background = m_BackgroundUp
        Else
            epaisseur = m_EpaisseurOver
            contour = m_ContourOver
            background = m_BackgroundOver
        End If

        Draw2D(graf, xi, yi, wi, hi, epaisseur, contour, background, l, stretchlabel)
    End Sub

    ''' <summary>
    ''' Pressed bevel: a black one-pixel frame, a grey inner line along the top and left, and a
    ''' light grey face, topped by the derived down caption.
    ''' </summary>
    Public Sub Draw3DPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Dim pnb As Pen
        Dim pnw As Pen

        pnb = New Pen(Color.FromArgb(255, 0, 0, 0), 1)
        pnw = New Pen(Color.FromArgb(255, 100, 100, 100), 1)

        graf.DrawLine(pnb, xi, yi, xi + wi - 1, yi)
        graf.DrawLine(pnb, xi, yi + hi - 1, xi + wi - 1, yi + hi - 1)
        graf.DrawLine(pnb, xi, yi, xi, yi + hi - 1)
        graf.DrawLine(pnb, xi + wi - 1, yi, xi + wi - 1, yi + hi - 1)

        graf.DrawLine(pnw, xi + 1, yi + hi - 2, xi + 1, yi + 1)
        graf.DrawLine(pnw, xi + 1, yi + 1, xi + wi - 1, yi + 1)

        graf.FillRectangle(New SolidBrush(Color.LightGray), xi + 2, yi + 2, wi - 3, hi - 3)

        Dim l As Label
        l = GetLabelDown()
        l.Draw(graf, xi, yi, wi, hi, stretchlabel, wi / m_objectwrp.w)
    End Sub

    ''' <summary>
    ''' Raised bevel: a black frame, two white lines along the top and left, two grey lines along
    ''' the bottom and right, and a face inset by 3 pixels, then the up caption.
    ''' </summary>
    Public Sub Draw3DNotPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Dim pnb As Pen
        Dim pnw As Pen
        Dim png As Pen

        pnb = New Pen(Color.FromArgb(255, 0, 0, 0), 1)
        pnw = New Pen(Color.FromArgb(255, 255, 255, 255), 1)
        png = New Pen(Color.FromArgb(255, 100, 100, 100), 1)

        graf.DrawLine(pnb, xi, yi, xi + wi - 1, yi)
        graf.DrawLine(pnb, xi, yi + hi - 1, xi + wi - 1, yi + hi - 1)
        graf.DrawLine(pnb, xi, yi, xi, yi + hi - 1)
        graf.DrawLine(pnb, xi + wi - 1, yi, xi + wi - 1, yi + hi - 1)

        graf.DrawLine(pnw, xi + 1, yi + hi - 2, xi + 1, yi + 1)
        graf.DrawLine(pnw, xi + 1, yi + 1, xi + wi - 2, yi + 1)

        graf.DrawLine(pnw, xi + 2, yi + hi - 3, xi + 2, yi + 2)
        graf.DrawLine(pnw, xi + 2, yi + 2, xi + wi - 2, yi + 2)

        graf.DrawLine(png, xi + 2, yi + hi - 3, xi + wi - 3, yi + hi - 3)
        graf.DrawLine(png, xi + wi - 3, yi + hi - 3, xi + wi - 3, yi + 2)

        graf.DrawLine(png, xi + 1, yi + hi - 2, xi + wi - 2, yi + hi - 2)
        graf.DrawLine(png, xi + wi - 2, yi + hi - 2, xi + wi - 2, yi + 1)

        graf.FillRectangle(New SolidBrush(Color.LightGray), xi + 3, yi + 3, wi - 6, hi - 6)

        m_labelup.Draw(graf, xi, yi, wi, hi, stretchlabel, wi / m_objectwrp.w)
    End Sub

    ''' <summary>
    ''' Resolves the pressed image in three steps. It reloads from the file name, then rebuilds from
    ''' masks (ReGenerate rebuilds all three states), and otherwise falls back to the up image. For
    ''' picto buttons the caption is left off.
    ''' </summary>
    Public Sub DrawBitmapPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        If m_FilenameDn <> "" And m_bmpDn.Active = False Then
            m_bmpDn = New CBmp(m_FilenameDn)
        End If

        If m_masksDn.Count > 0 And m_bmpDn.Active = False Then
            ReGenerate()
        End If
        If m_bmpDn.Active = False Then
            DrawBitmapNotPress(graf, xi, yi, wi, hi, stretchlabel)
        Else
            m_bmpDn.Draw(graf, xi, yi, wi, hi)
            If Me.IsButPicto() Then
                Exit Sub
            End If
            Dim l As Label
            l = GetLabelDown()
            l.Draw(graf, xi, yi, wi, hi, stretchlabel, wi / m_objectwrp.w)
        End If
    End Sub

    ''' <summary>
    ''' If neither the file nor the masks produce an up image, nothing is drawn at all.
    ''' </summary>
    Public Sub DrawBitmapNotPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        If m_FilenameUp <> "" And m_bmpUp.Active = False Then
            m_bmpUp = New CBmp(m_FilenameUp)
        End If
        If m_masksUp.Count > 0 And m_bmpUp.Active = False Then
            ReGenerate()
        End If


        If m_bmpUp.Active = False Then
            Exit Sub
        End If
        m_bmpUp.Draw(graf, xi, yi, wi, hi)
        If Me.IsButPicto() Then
            Exit Sub
        End If
        m_labelup.Draw(graf, xi, yi, wi, hi, stretchlabel, wi / m_objectwrp.w)
    End Sub

    ''' <summary>
    ''' Unlike the pressed state, a missing hover image has no fallback; the method simply draws
    ''' nothing.
    ''' </summary>
    Public Sub DrawBitmapOver(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        If m_FilenameOver <> "" And m_bmpOver.Active = False Then
            m_bmpOver = New CBmp(m_FilenameOver)
        End If
        If m_masksOver.Count > 0 And m_bmpOver.Active = False Then
            ReGenerate()
        End If


        If m_bmpOver.Active = False Then
            Exit Sub
        End If
        m_bmpOver.Draw(graf, xi, yi, wi, hi)
        If Me.IsButPicto() Then
            Exit Sub
        End If
        Dim l As Label
        l = GetLabelOver()
        l.Draw(graf, xi, yi, wi, hi, stretchlabel, wi / m_objectwrp.w)
    End Sub

    ''' <summary>
    ''' Unknown style codes are drawn as image buttons.
    ''' </summary>
    Public Sub DrawPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Select Case m_style
            Case ButInvisible
                DrawInvisibleInEdition(graf, xi, yi, wi, hi, stretchlabel)
            Case But2D
                Draw2DPress(graf, xi, yi, wi, hi, stretchlabel)
            Case But3D
                Draw3DPress(graf, xi, yi, wi, hi, stretchlabel)
            Case ButBitmap
                DrawBitmapPress(graf, xi, yi, wi, hi, stretchlabel)
            Case Else
                DrawBitmapPress(graf, xi, yi, wi, hi, stretchlabel)
        End Select
    End Sub

    Public Sub DrawNotPress(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Select Case m_style
            Case ButInvisible
                DrawInvisibleInEdition(graf, xi, yi, wi, hi, stretchlabel)
            Case But2D
                Draw2DNotPress(graf, xi, yi, wi, hi, stretchlabel)
            Case But3D
                Draw3DNotPress(graf, xi, yi, wi, hi, stretchlabel)
            Case ButBitmap
                DrawBitmapNotPress(graf, xi, yi, wi, hi, stretchlabel)
            Case Else
                DrawBitmapNotPress(graf, xi, yi, wi, hi, stretchlabel)
        End Select
    End Sub

    ''' <summary>
    ''' 3D buttons have no hover look, so they repaint the raised bevel; ExportCSSObject matches
    ''' this by using the up caption for hover.
    ''' </summary>
    Public Sub DrawOver(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        Select Case m_style
            Case ButInvisible
                DrawInvisibleInEdition(graf, xi, yi, wi, hi, stretchlabel)
            Case But2D
                Draw2DOver(graf, xi, yi, wi, hi, stretchlabel)
            Case But3D
                Draw3DNotPress(graf, xi, yi, wi, hi, stretchlabel)
            Case ButBitmap
                DrawBitmapOver(graf, xi, yi, wi, hi, stretchlabel)
            Case Else
                DrawBitmapOver(graf, xi, yi, wi, hi, stretchlabel)
        End Select
    End Sub

    ''' <summary>
    ''' The editor shows the pressed look only for a two-state button that starts pressed.
    ''' </summary>
    Public Sub SelectiveDraw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer, ByVal stretchlabel As Boolean)
        If m_is2state And m_initpress Then
            DrawPress(graf, xi, yi, wi, hi, stretchlabel)
        Else
            DrawNotPress(graf, xi, yi, wi, hi, stretchlabel)
        End If
    End Sub

    ''' <summary>
    ''' The editor canvas never stretches the caption font.
    ''' </summary>
    Public Overrides Sub Draw(ByVal graf As Graphics, ByVal xi As Integer, ByVal yi As Integer, ByVal wi As Integer, ByVal hi As Integer)
        SelectiveDraw(graf, xi, yi, wi, hi, False)
    End Sub

    ''' <summary>
    ''' GetBestFitRect fits the object's size into the thumbnail area. Stretching is on, so the
    ''' caption font scales with the fitted width.
    ''' </summary>
    Public Overrides Sub DrawThumbnail(ByVal graf As Graphics, ByVal wi As Integer, ByVal hi As Integer)
        Dim xi, yi As Integer
        Dim dwi, dhi As Integer
        LMWebCreatorKernelRes11.VBHelpers.GetBestFitRect(Me.m_objectwrp.w, Me.m_objectwrp.h, wi, hi, xi, yi, dwi, dhi)
        SelectiveDraw(graf, xi, yi, dwi, dhi, True)
    End Sub

    ''' <summary>
    ''' Builds the PNG path under a buttons folder next to the current HTML page, creating the
    ''' folder if needed. For page.html, object But1 and suffix up, the result is
    ''' buttons/page_But1up.png.
    ''' </summary>
    Public Function ExportCreateFilename(ByVal suffix As String) As String
        Dim filename As String = ""
        m_kernel.GetCurrentHTMLName(filename)
        Dim f As New System.IO.FileInfo(filename)
        System.IO.Directory.CreateDirectory(System.IO.Path.Combine(f.DirectoryName, "buttons"))
        Return System.IO.Path.Combine(f.DirectoryName, "buttons", f.Name.Substring(0, f.Name.Length - f.Extension.Length) + "_" + Me.m_objectwrp.objectname + suffix + ".png")
    End Function

    ''' <summary>
    ''' Renders one state at the object's full size into a 32-bit ARGB bitmap and saves it as PNG.
    ''' An index outside 0..2 gives an empty suffix and no drawing, which yields a fully transparent
    ''' image. backtrans switches text to antialiasing.
    ''' </summary>
    Public Function ExportDrawToFile(ByVal butidx As Integer, ByVal backtrans As Boolean) As String
        Dim suffix As String = ""
        Select Case butidx
            Case 0
                suffix = "up"
            Case 1
                suffix = "dn"
            Case 2
                suffix = "over"
        End Select

        Dim WidthObj, HeightObj As Integer
        WidthObj = m_objectwrp.w
        HeightObj = m_objectwrp.h

        Dim img As New Bitmap(WidthObj, HeightObj, PixelFormat.Format32bppArgb)

        Dim filename As String
        filename = ExportCreateFilename(suffix)

        Dim layerImage As Graphics = Graphics.FromImage(img)
        If backtrans Then
            layerImage.TextRenderingHint = TextRenderingHint.AntiAlias
        End If
        Select Case butidx
            Case 0
                DrawNotPress(layerImage, 0, 0, WidthObj, HeightObj, False)
            Case 1
                DrawPress(layerImage, 0, 0, WidthObj, HeightObj, False)
            Case 2
                DrawOver(layerImage, 0, 0, WidthObj, HeightObj, False)
        End Select
        ' The bitmap is saved before its Graphics and the bitmap itself are disposed.
        img.Save(filename, ImageFormat.Png)
        layerImage.Dispose()
        img.Dispose()

        Return filename
    End Function

    ''' <summary>
    ''' Resolves the state's background colour and turns on antialiased text when the background is
    ''' not fully opaque; for example 0.5 gives alpha 128, which is below 255.
    ''' </summary>
    Public Function Export2DImageToFile(ByVal butidx As Integer) As String
        Dim transparence, ltrans As Double
        Dim nat As Integer
        Dim r, g, b As Integer
        Dim bgcolor, ctcolor As String

        bgcolor = ""
        ctcolor = ""
        Select Case butidx
            Case 0
                bgcolor = m_BackgroundUp
                ctcolor = m_ContourUp
            Case 1
                bgcolor = m_BackgroundDn
                ctcolor = m_ContourDn
            Case 2
                bgcolor = m_BackgroundOver
                ctcolor = m_ContourOver
        End Select

        m_kernel.FindColorInPalette(bgcolor, transparence, r, g, b, nat)
        ltrans = CInt(transparence * 255)

        Dim backtrans As Boolean = False
        If ltrans < 255 Then
            backtrans = True
        End If

        m_kernel.FindColorInPalette(ctcolor, transparence, r, g, b, nat)

        Return ExportDrawToFile(butidx, backtrans)
    End Function

    ''' <summary>
    ''' Joins the rendered state images into one horizontal strip ordered up, down, over, leaving
    ''' out any state passed as Nothing, so the page can switch states by moving the background
    ''' position.
    ''' </summary>
    Public Function MergeImage(ByVal HTMLFileUp As String, _
                               ByVal HTMLFileDown As String, _
                               ByVal HTMLFileOver As String) As String
        ' With neither extra state, nothing is merged and the up image's web-relative path is
        ' returned as is.
        If HTMLFileDown Is Nothing And HTMLFileOver Is Nothing Then
            Return m_kernel.FileToRelatifPathWeb(HTMLFileUp)
        Else
            Dim imgdst As Bitmap
            Dim dstfilename, tmpfilename As String

            If HTMLFileDown Is Nothing Then
                imgdst = New Bitmap(m_objectwrp.w * 2, m_objectwrp.h, PixelFormat.Format32bppArgb)
                Dim bmpUp As New CBmp(HTMLFileUp)
                Dim bmpOver As New CBmp(HTMLFileOver)
                Dim layerImage As Graphics = Graphics.FromImage(imgdst)
                bmpUp.Draw(layerImage, 0, 0)
                bmpOver.Draw(layerImage, m_objectwrp.w, 0)
                layerImage.Dispose()
            ElseIf HTMLFileOver Is Nothing Then
                imgdst = New Bitmap(m_objectwrp.w * 2, m_objectwrp.h, PixelFormat.Format32bppArgb)
                Dim bmpUp As New CBmp(HTMLFileUp)
                Dim bmpDn As New CBmp(HTMLFileDown)
                Dim layerImage As Graphics = Graphics.FromImage(imgdst)
                bmpUp.Draw(layerImage, 0, 0)
                bmpDn.Draw(layerImage, m_objectwrp.w, 0)
                layerImage.Dispose()
            Else
                imgdst = New Bitmap(m_objectwrp.w * 3, m_objectwrp.h, PixelFormat.Format32bppArgb)
                Dim bmpUp As New CBmp(HTMLFileUp)
                Dim bmpDn As New CBmp(HTMLFileDown)
                Dim bmpOver As New CBmp(HTMLFileOver)
                Dim layerImage As Graphics = Graphics.FromImage(imgdst)
                bmpUp.Draw(layerImage, 0, 0)
                bmpDn.Draw(layerImage, m_objectwrp.w, 0)
                bmpOver.Draw(layerImage, m_objectwrp.w * 2, 0)
                layerImage.Dispose()
            End If

            ' The separate state files are deleted, ignoring any errors. The strip is written
            ' under a temporary name, and OptimiseFileCompare is given both names; its result is
            ' what this method returns as the image URL.
            dstfilename = ExportCreateFilename("")
            tmpfilename = dstfilename + "tmp"

            Try
                If (HTMLFileUp IsNot Nothing AndAlso HTMLFileUp.Length > 0) AndAlso System.IO.File.Exists(HTMLFileUp) Then System.IO.File.Delete(HTMLFileUp)
                If (HTMLFileDown IsNot Nothing AndAlso HTMLFileDown.Length > 0) AndAlso System.IO.File.Exists(HTMLFileDown) Then System.IO.File.Delete(HTMLFileDown)
                If (HTMLFileOver IsNot Nothing AndAlso HTMLFileOver.Length > 0) AndAlso System.IO.File.Exists(HTMLFileOver) Then System.IO.File.Delete(HTMLFileOver)
            Catch ex As Exception

            End Try

            imgdst.Save(tmpfilename, ImageFormat.Png)
            imgdst.Dispose()
            Return m_vbh.OptimiseFileCompare(m_kernel, dstfilename, tmpfilename)
        End If
    End Function

    ''' <summary>
    ''' Writes the button's CSS: a sprite background and per-state background offsets, then the
    ''' caption rules, factored so settings shared by all states appear only once.
    ''' </summary>
    Public Overrides Function ExportCSSObject(ByVal fio As KernFileIO.KernFileIO, ByVal strCSSObj As String, ByVal strCSSFrame As String, ByVal userid As String, ByVal zindex As Integer, ByVal visible As Boolean, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Boolean

        Dim sw As Integer = m_objectwrp.w
        Dim sh As Integer = m_objectwrp.h

        'Default set ALL to empty, we'll put some text in it later if it is necessary
        Dim t_textup As String = m_labelup.text
        ' Captions are blanked while the state images are rendered, so the PNGs contain no text;
        ' the text reaches the page through HTML elements. They are restored right after
        ' MergeImage.
        m_labelup.text = ""
        Dim t_textdn As String = m_labeldn.text
        m_labeldn.text = ""
        Dim t_textover As String = m_labelover.text
        m_labelover.text = ""


        Dim f As String = ""
        Dim fup As String = ""
        Dim fdn As String = ""
        Dim fover As String = ""


        ' Image set per style: invisible gets one blank image, 2D gets three, 3D gets up and down
        ' only, and image style gets down or over only when that state has a file or masks.
        Select Case m_style
            Case ButInvisible
                fup = ExportDrawToFile(-1, True)
                fdn = Nothing
                fover = Nothing
            Case But2D
                fup = Export2DImageToFile(0)
                fdn = Export2DImageToFile(1)
                fover = Export2DImageToFile(2)
            Case But3D
                fup = ExportDrawToFile(0, False)
                fdn = ExportDrawToFile(1, False)
                fover = Nothing
            Case ButBitmap
                fup = ExportDrawToFile(0, False)
                If m_FilenameDn = "" And m_masksDn.Count = 0 Then
                    fdn = Nothing
                Else
                    fdn = ExportDrawToFile(1, False)
                End If
                If m_FilenameOver = "" And m_masksOver.Count = 0 Then
                    fover = Nothing
                Else
                    fover = ExportDrawToFile(2, False)
                End If
        End Select

        f = MergeImage(fup, fdn, fover)

        'Put back the label
        m_labelup.text = t_textup
        m_labeldn.text = t_textdn
        m_labelover.text = t_textover

        Dim normalrule As String
        Dim uprule As String 'only additionnal changes to Normal
        Dim dnrule As String
        Dim overrule As String

        Dim cssNormalBold As String
        Dim cssItalic As String
        Dim cssUnderline As String
        Dim cssFontName As String
        Dim cssFontSize As String
        Dim cssTextColor As String
        Dim cssPosition As String
        Dim cssStylePosition As String

        Dim cssNormalBolddn As String
        Dim cssItalicdn As String
        Dim cssUnderlinedn As String
        Dim cssFontNamedn As String
        Dim cssFontSizedn As String
        Dim cssTextColordn As String
        Dim cssPositiondn As String
        Dim cssStylePositiondn As String

        Dim cssNormalBoldover As String
        Dim cssItalicover As String
        Dim cssUnderlineover As String
        Dim cssFontNameover As String
        Dim cssFontSizeover As String
        Dim cssTextColorover As String
        Dim cssPositionover As String
        Dim cssStylePositionover As String

        Dim lup, lover As Label

        ' This swap runs after MergeImage has built the strip, so it changes only which Down/Over
        ' position branch below is taken.
        If m_is2state = True Then
            If m_ispressed Then
                Dim tmp As String = fup
                fup = fdn
                fdn = tmp
            End If
        End If

        If m_style = ButInvisible Then
            ' String.Replace inserts the background properties before every closing brace in the
            ' caller's rule text.
            strCSSObj = strCSSObj.Replace("}", "background-position: 0 0;background:url('" + f + "');background-repeat:no-repeat;}")
            MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)
            fio.WriteString("#" + userid + " p {visibility:hidden;}")
            Return True
        End If

        ' Same injection as the invisible case, without the fixed background position, because
        ' each state rule below sets its own.
        strCSSObj = strCSSObj.Replace("}", "background:url('" + f + "');background-repeat:no-repeat;}")

        MyBase.ExportCSSObject(fio, strCSSObj, strCSSFrame, userid, zindex, visible, x, y, w, h)

        ' Offsets follow the strip order MergeImage used. For a 159-wide button with all three
        ' states, Down is -159px and Over is -318px. A state with no image shows the up image at 0
        ' 0.
        fio.WriteString("#" + userid + ".Up {background-position: 0 0;}")
        If fdn Is Nothing And fover Is Nothing Then
            fio.WriteString("#" + userid + ".Down {background-position: 0 0;}")
            fio.WriteString("#" + userid + ".Over {background-position: 0 0;}")
        ElseIf fdn Is Nothing Then
            fio.WriteString("#" + userid + ".Down {background-position: 0 0;}")
            fio.WriteString("#" + userid + ".Over {background-position: -" + CStr(m_objectwrp.w) + "px 0;}")
        ElseIf fover Is Nothing Then
            fio.WriteString("#" + userid + ".Down {background-position: -" + CStr(m_objectwrp.w) + "px 0;}")
            fio.WriteString("#" + userid + ".Over {background-position: 0 0;}")
        Else
            fio.WriteString("#" + userid + ".Down {background-position: -" + CStr(m_objectwrp.w) + "px 0;}")
            fio.WriteString("#" + userid + ".Over {background-position: -" + CStr(2 * m_objectwrp.w) + "px 0;}")
        End If

        ' Picto buttons show only the image, so the caption paragraph is hidden and no caption
        ' rules are written.
        If IsButPicto() Then
            fio.WriteString("#" + userid + " p {visibility:hidden;}")
            Return True
        End If


        ' The pointer cursor is used only when IsLinksDoingSometing finds a branch target or event
        ' script.
        Dim cursor As String
        If Me.IsLinksDoingSometing() Then
            cursor = "cursor:pointer;"
        Else
            cursor = "cursor:default;"
        End If

        normalrule = cursor
        normalrule += "position:absolute;z-index:2;"
        uprule = ""
        dnrule = ""
        overrule = ""

        m_labelup.GetCSSSetting(w, h, cssNormalBold, cssItalic, cssUnderline, cssFontName, cssFontSize, cssTextColor, cssPosition, cssStylePosition)

        lup = GetLabelDown()
        lup.GetCSSSetting(w, h, cssNormalBolddn, cssItalicdn, cssUnderlinedn, cssFontNamedn, cssFontSizedn, cssTextColordn, cssPositiondn, cssStylePositiondn)

        lover = GetLabelOver()
        ' The 3D hover caption copies the up caption, matching DrawOver, which paints 3D hover as
        ' not pressed.
        If m_style = But3D Then
            lover.CopyFrom(m_labelup)
        End If
        lover.GetCSSSetting(w, h, cssNormalBoldover, cssItalicover, cssUnderlineover, cssFontNameover, cssFontSizeover, cssTextColorover, cssPositionover, cssStylePositionover)

        ' Each line adds a fragment to the shared rule when all three states agree, and otherwise
        ' to every per-state rule. For example, bold up and normal down puts "font-weight:bold;"
        ' in .Up p and "font-weight:normal;" in .Down p and .Over p.
        If cssNormalBold = cssNormalBolddn And cssNormalBold = cssNormalBoldover Then normalrule += cssNormalBold Else uprule = uprule + cssNormalBold : dnrule = dnrule + cssNormalBolddn : overrule = overrule + cssNormalBoldover
        If cssItalic = cssItalicdn And cssItalic = cssItalicover Then normalrule += cssItalic Else uprule = uprule + cssItalic : dnrule += cssItalicdn : overrule += cssItalicover
        If cssUnderline = cssUnderlinedn And cssUnderline = cssUnderlineover Then normalrule += cssUnderline Else uprule = uprule + cssUnderline : dnrule += cssUnderlinedn : overrule += cssUnderlineover
        If cssFontName = cssFontNamedn And cssFontName = cssFontNameover Then normalrule += cssFontName Else uprule = uprule + cssFontName : dnrule += cssFontNamedn : overrule += cssFontNameover
        If cssFontSize = cssFontSizedn And cssFontSize = cssFontSizeover Then normalrule += cssFontSize Else uprule = uprule + cssFontSize : dnrule += cssFontSizedn : overrule += cssFontSizeover
        If cssTextColor = cssTextColordn And cssTextColor = cssTextColorover Then normalrule += cssTextColor Else uprule = uprule + cssTextColor : dnrule += cssTextColordn : overrule += cssTextColorover
        If cssPosition = cssPositiondn And cssPosition = cssPositionover Then normalrule += cssPosition Else uprule = uprule + cssPosition : dnrule += cssPositiondn : overrule += cssPositionover

        ' The shared rule is always written; the per-state rules only when they received a
        ' fragment.
        fio.WriteString("#" + userid + " p {" + normalrule + "}")
        If uprule.Length > 0 Then
            fio.WriteString("#" + userid + ".Up p {" + uprule + "}")
        End If
        If dnrule.Length > 0 Then
            fio.WriteString("#" + userid + ".Down p {" + dnrule + "}")
        End If
        If overrule.Length > 0 Then
            fio.WriteString("#" + userid + ".Over p {" + overrule + "}")
        End If

        ' The label divs written by ExportHTMLLayoutObjectPre are hidden. The #pb element is the
        ' white shadow paragraph, given per-state offsets only when some caption uses a shadow.
        fio.WriteString("#" + userid + " div {display:none;}")
        If (m_labelup.textstyle <> 1) Or (lup.textstyle <> 1) Or (lover.textstyle <> 1) Then
            fio.WriteString("#" + userid + " #pb {color:#ffffff;z-index:1;}")
            If cssStylePosition.Length > 0 Then
                fio.WriteString("#" + userid + ".Up #pb {" + cssStylePosition + "}")
            End If
            If cssStylePositiondn.Length > 0 Then
                fio.WriteString("#" + userid + ".Down #pb {" + cssStylePositiondn + "}")
            End If
            If cssStylePositionover.Length > 0 Then
                fio.WriteString("#" + userid + ".Over #pb {" + cssStylePositionover + "}")
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes the button's div with class Up. Picto buttons get an empty div. Otherwise the div
    ''' holds an empty paragraph, the up caption in a hidden div, an optional shadow paragraph, and
    ''' extra caption divs for states whose text differs.
    ''' </summary>
    Public Overrides Function ExportHTMLLayoutObjectPre(ByVal fio As KernFileIO.KernFileIO, ByVal strFrameStart As String, ByVal strFrameEnd As String, ByVal alt As String, ByVal userid As String, ByRef tab As Integer) As Boolean
        If IsButPicto() Then
            fio.WriteString("<div id='" + userid + "' class='Up'></div>")
            Return True
        End If
        Dim str As String
        str = "<div id='" + userid + "' class='Up'>"
        Dim strTmp As String
        strTmp = "<p></p>"
        ' Spaces become &nbsp; so runs of spaces are not collapsed by the browser.
        strTmp += "<div id='l" + userid + "Up'>" + Replace(m_labelup.text, " ", "&nbsp;") + "</div>"

        Dim lup, lover As Label
        lup = GetLabelDown()
        lover = GetLabelOver()
        ' The shadow paragraph is emitted under the same test that makes ExportCSSObject write the
        ' #pb rules.
        If (m_labelup.textstyle <> 1) Or (lup.textstyle <> 1) Or (lover.textstyle <> 1) Then
            strTmp += "<p id='pb'></p>"
        End If
        ' Invisible buttons keep only the up caption; for 3D only a differing down caption is
        ' added, since 3D has no hover look.
        If m_style = ButInvisible Or IsButPicto() Then
        ElseIf m_style = But3D Then
            If lup.text <> m_labelup.text Then
                strTmp += "<div id='l" + userid + "Down'>" + Replace(lup.text, " ", "&nbsp;") + "</div>"
            End If
        Else
            If lup.text <> m_labelup.text Then
                strTmp += "<div id='l" + userid + "Down'>" + Replace(lup.text, " ", "&nbsp;") + "</div>"
            End If
            If lover.text <> m_labelup.text Then
                strTmp += "<div id='l" + userid + "Over'>" + Replace(lover.text, " ", "&nbsp;") + "</div>"
            End If
        End If
        str += strTmp
        str += "</div>"
        fio.WriteString(str)

        Return True
    End Function

    ''' <summary>
    ''' True when either branch 0 or 1 leads somewhere, or when the project script defines a handler
    ''' for any of this object's events. For object But1 and event WhenButtonDown, it looks for a
    ''' function named But1_WhenButtonDown.
    ''' </summary>
    Public Function IsLinksDoingSometing() As Boolean
        Dim b As LMHypKernelWrp11.CLMBranch = Nothing
        Dim bmore As LMHypKernelWrp11.CLMBranch = Nothing
        m_objectwrp.GetBranch(0, b)
        m_objectwrp.GetBranch(1, bmore)
        If b.IsBranchingSomewhere() Then
            Return True
        ElseIf bmore.IsBranchingSomewhere() Then
            Return True
        Else
            Dim LMScript As String = m_kernel.LMScript
            Dim eventnames() As String = Nothing
            m_objectwrp.GetEventsName(eventnames)
            Dim usercodeobject As LMScriptParserPrj11.CLMScriptParser10

            usercodeobject = New LMScriptParserPrj11.CLMScriptParser10
            For Each eventname As String In eventnames
                Dim function_to_call As String = Me.ObjectName + "_" + eventname
                Dim startpos, endpos As Integer
                Dim functioncode As String = Nothing
                usercodeobject.GetFunction(LMScript, function_to_call, startpos, endpos, functioncode)
                If functioncode IsNot Nothing Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Writes a script call that registers the button. It passes the first seven base parameters,
    ''' both branch exports, the third- and second-to-last base parameters, the two-state flags as
    ''' 0/1, and 1 or 0 from IsLinksDoingSometing.
    ''' </summary>
    Public Overrides Function ExportToDHTML(ByVal fio As KernFileIO.KernFileIO, ByVal userid As String, ByVal strBaseParam As String) As Boolean
        Dim params() As String

        params = LMWebCreatorKernelRes11.VBHelpers.LMSplitString(strBaseParam, ",")

        Dim b As LMHypKernelWrp11.CLMBranch = Nothing
        Dim bmore As LMHypKernelWrp11.CLMBranch = Nothing
        m_objectwrp.GetBranch(0, b)
        m_objectwrp.GetBranch(1, bmore)


        Dim func, funcmore As String
        Dim amp, mp As String

        func = b.ExportToDHTML()
        funcmore = bmore.ExportToDHTML()
        ' strBaseParam must split into at least seven items. With exactly nine, index 6 is also
        ' the third-to-last item and is passed twice.
        amp = params(params.Length - 3)
        mp = params(params.Length - 2)

        Dim str As String

        str = "LMObjects[objindex++] = LMButton(" + params(0) + "," + _
                                                   params(1) + "," + _
                                                   params(2) + "," + _
                                                   params(3) + "," + _
                                                   params(4) + "," + _
                                                   params(5) + "," + _
                                                   params(6) + "," + _
                                                   func + "," + _
                                                   funcmore + "," + _
                                                   amp + "," + _
                                                   mp + "," + _
                                                   CStr(-CInt(m_is2state)) + "," + _
                                                   CStr(-CInt(m_initpress)) + ","

        If Me.IsLinksDoingSometing() Then
            str += "1);"
        Else
            str += "0);"
        End If
        fio.WriteString(str)
        Return True
    End Function

    Public Overrides Function GetPresetName() As String
        Return "But"
    End Function

    ''' <summary>
    ''' Resolves each mask's colour name through the palette and stores transparency and RGB in the
    ''' mask, then has the bitmap apply the masks over the source file at the object's size. An
    ''' empty mask array leaves the bitmap untouched.
    ''' </summary>
    Public Sub BuildButtonFromMask(ByRef bmp As CBmp, ByVal masks() As CMask, ByVal srcfilename As String)
        If masks.Count = 0 Then
            Return
        End If

        Dim l As Integer = masks.Count
        For i As Integer = 0 To l - 1
            Dim transparence As Double
            Dim r, g, b, nat As Integer
            m_kernel.FindColorInPalette(masks(i).maskcolor.name, transparence, r, g, b, nat)
            masks(i).maskcolor.transparence = transparence
            masks(i).maskcolor.r = r
            masks(i).maskcolor.g = g
            masks(i).maskcolor.b = b
        Next
        bmp.ApplyMaskColor(m_objectwrp.w, m_objectwrp.h, masks, srcfilename)
    End Sub

    ''' <summary>
    ''' Only image-style buttons are rebuilt, and each state is rebuilt from its own masks and
    ''' source file.
    ''' </summary>
    Public Overrides Sub ReGenerate()
        If m_style <> ButBitmap Then Exit Sub
        BuildButtonFromMask(m_bmpUp, m_masksUp, m_srcfilenameUp)
        BuildButtonFromMask(m_bmpDn, m_masksDn, m_srcfilenameDn)
        BuildButtonFromMask(m_bmpOver, m_masksOver, m_srcfilenameOver)

    End Sub

    Public Overrides Function GetPropertyClass() As System.Object
        Return m_netcomclass
    End Function

    ''' <summary>
    ''' Copies another button's full state after closing any open caption editor. The images are
    ''' cleared only when both the file name and the style differ.
    ''' </summary>
    Public Overrides Sub CopyFrom(ByVal obj As CLMManageObject)
        HideEditLabel()
        Dim b As OBJBut = CType(obj, OBJBut)
        If m_FilenameDn <> b.m_FilenameDn And m_style <> b.m_style Then
            m_bmpDn.Clear()
        End If
        If m_FilenameUp <> b.m_FilenameUp And m_style <> b.m_style Then
            m_bmpUp.Clear()
        End If
        If m_FilenameOver <> b.m_FilenameOver And m_style <> b.m_style Then
            m_bmpOver.Clear()
        End If
        m_style = b.m_style
        m_DownUseTxtUpSetting = b.m_DownUseTxtUpSetting
        m_DownUseTxtUpText = b.m_DownUseTxtUpText
        m_DownUse2DUpColorSetting = b.m_DownUse2DUpColorSetting
        m_OverUseTxtUpSetting = b.m_OverUseTxtUpSetting
        m_OverUseTxtUpText = b.m_OverUseTxtUpText
        m_OverUse2DUpColorSetting = b.m_OverUse2DUpColorSetting

        ' Label.CopyFrom resets each font to Arial -11 regular, so only the caption colours come
        ' across from the source button.
        m_labelup.CopyFrom(b.m_labelup)
        m_labeldn.CopyFrom(b.m_labeldn)
        m_labelover.CopyFrom(b.m_labelover)
        m_EpaisseurUp = b.m_EpaisseurUp
        m_ContourUp = b.m_ContourUp
        m_BackgroundUp = b.m_BackgroundUp
        m_EpaisseurDn = b.m_EpaisseurDn
        m_ContourDn = b.m_ContourDn
        m_BackgroundDn = b.m_BackgroundDn
        m_EpaisseurOver = b.m_EpaisseurOver
        m_ContourOver = b.m_ContourOver
        m_BackgroundOver = b.m_BackgroundOver
        m_FilenameDn = b.m_FilenameDn
        m_FilenameUp = b.m_FilenameUp
        m_FilenameOver = b.m_FilenameOver
        m_is2state = b.m_is2state
        m_initpress = b.m_initpress

        ' Arrays and CBmp objects are assigned by reference. Afterwards both buttons share the
        ' same mask arrays and bitmaps until one side replaces them, as ClearMasks, AddMask or the
        ' Filename setters do.
        m_masksUp = b.m_masksUp
        m_srcfilenameUp = b.m_srcfilenameUp
        m_masksDn = b.m_masksDn
        m_srcfilenameDn = b.m_srcfilenameDn
        m_masksOver = b.m_masksOver
        m_srcfilenameOver = b.m_srcfilenameOver

        m_bmpUp = b.m_bmpUp
        m_bmpDn = b.m_bmpDn
        m_bmpOver = b.m_bmpOver
    End Sub

    Private Function IntLoWord(ByVal word As Integer) As Short
        Return CType(word And &H7FFF, Short)
    End Function

    Private Function IntHiWord(ByVal word As Integer) As Short
        Return CType(word >> 16, Short)
    End Function

    ''' <summary>
    ''' The default is 159 by 35. Image buttons use the size of the first loaded image, checked in
    ''' the order up, down, over.
    ''' </summary>
    Public Overrides Sub GetDefaultWH(ByRef w As Integer, ByRef h As Integer)
        w = 159
        h = 35
        If m_style = ButBitmap Then
            If m_bmpUp.Active Then
                w = m_bmpUp.Width
                h = m_bmpUp.Height
            ElseIf m_bmpDn.Active Then
                w = m_bmpDn.Width
                h = m_bmpDn.Height
            ElseIf m_bmpOver.Active Then
                w = m_bmpOver.Width
                h = m_bmpOver.Height
            End If
        End If
    End Sub

    Public Overrides Function WantLink() As Integer
        Return 2
    End Function

    Public Overrides Function WantDefaultMouseEvents() As Boolean
        Return True
    End Function

    Public Overrides Function WantDefaultVisualActions() As Boolean
        Return True
    End Function

    Public Overrides Function WantDefaultControlBarActions() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The base class is torn down first, then the options panel, if one was ever created.
    ''' </summary>
    Public Overrides Sub Destroy()
        MyBase.Destroy()
        If m_tabelem IsNot Nothing Then
            m_tabelem.Dispose()
            m_tabelem = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The panel is created on first use and the same instance is added to whichever tab page is
    ''' shown.
    ''' </summary>
    Public Overrides Sub ShowTabElement(ByVal tab As System.Windows.Forms.TabPage)
        If m_tabelem Is Nothing Then
            LoadTabElem()
        End If
        tab.Controls.Add(m_tabelem)
    End Sub

    ''' <summary>
    ''' tab is late-bound, so Init and Visible are resolved at run time on whatever control is
    ''' passed.
    ''' </summary>
    Public Overrides Sub SetTabOptions(ByVal tab As Object)
        tab.Init(m_objectwrp, "But")
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabActions(ByVal tab As Object)
        Dim eventname() As String
        Dim eventdescription() As String

        m_objectwrp.GetEventsName(eventname)
        m_objectwrp.GetEventsDescription(eventdescription)
        ' The actions tab receives the event list that includes the two events AddEvents appended.
        tab.Init(m_objectwrp, "", True, True, eventname, eventdescription)
        tab.Visible = True
    End Sub

    Public Overrides Sub SetTabRollOver(ByVal tab As Object)
        tab.Init(m_objectwrp, "")
        tab.Visible = True
    End Sub

    Public Overrides Function GetTabLink(ByVal tab As Object) As Object
        Return tab
    End Function

    ''' <summary>
    ''' The in-place caption editor opens only on an already selected button, with the caret placed
    ''' near the double-click.
    ''' </summary>
    Public Overrides Sub DoubleClick(ByVal mx As Integer, ByVal my As Integer)
        If m_objectwrp.IsSelected Then
            ShowEditLabel(True, mx, my)
        End If
    End Sub

    ''' <summary>
    ''' Text box used as the in-place caption editor.
    ''' </summary>
    Public Class NoContextMenuTextBox
        Inherits TextBox

        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            ' Disable the context menu
            If (m.Msg <> &H7B) Then
                MyBase.WndProc(m)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Nothing whenever the editor is closed. WithEvents lets the handlers below attach to each new
    ''' instance assigned here.
    ''' </summary>
    Private WithEvents m_edittextbox As System.Windows.Forms.TextBox = Nothing

    ''' <summary>
    ''' On Enter, focus moves to the panel first, so LostFocus commits the text before HideEditLabel
    ''' disposes the box.
    ''' </summary>
    Private Sub m_edittextbox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles m_edittextbox.KeyPress
        If e.KeyChar = Chr(13) Then
            Dim pp As Panel = FindPanelPlay()
            If pp Is Nothing Then
                Return
            End If
            pp.Focus()
            HideEditLabel()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the box from the stored caption each time it gains focus.
    ''' </summary>
    Private Sub m_edittextbox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_edittextbox.GotFocus
        m_edittextbox.Text = m_labelup.text
    End Sub

    ''' <summary>
    ''' Commits only when the text changed. An undo snapshot is pushed before the caption is
    ''' modified, and the change is then reported so property views refresh.
    ''' </summary>
    Private Sub m_edittextbox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_edittextbox.LostFocus
        If m_labelup.text <> m_edittextbox.Text Then
            m_kernel.PushUndoModifyObject(m_objectwrp, False)
            m_labelup.text = m_edittextbox.Text
            m_kernel.ReflectPropertyChange(Me.ObjectName)
        End If
    End Sub


    ''' <summary>
    ''' Leaving the selection closes the caption editor.
    ''' </summary>
    Public Overrides Sub UnSelected()
        HideEditLabel()
    End Sub

    ''' <summary>
    ''' Gives the editor rectangle in page coordinates, using the height of "A" in the up caption
    ''' font. Rows: centre for positions 0, 1, 3; top for 2, 5, 6; bottom for 4, 7, 8. With h = 35
    ''' and text 14 high, the centre row is Int(10.5 + 0.5) - 1 = 10 pixels down.
    ''' </summary>
    Public Function GetEditLabelBound() As System.Drawing.Rectangle
        Dim f As Font = m_labelup.lf.CreateFont()
        Dim imgf As Graphics = Graphics.FromHwnd(0)
        Dim size As SizeF = imgf.MeasureString("A", f)
        imgf.Dispose()
        f.Dispose()

        Dim y As Integer
        Select Case m_labelup.position
            Case 0, 1, 3
                y = CInt(m_objectwrp.YRelativeToPage + Int(((m_objectwrp.h - Int(size.Height)) / 2) + 0.5) - 1)
            Case 2, 5, 6
                y = CInt(m_objectwrp.YRelativeToPage + 3)
            Case 4, 7, 8
                y = CInt(m_objectwrp.YRelativeToPage + m_objectwrp.h - Int(size.Height) - 4)

        End Select

        ' The box starts 6 pixels in from the left edge and is 6 pixels narrower than the object.
        Dim re As New Rectangle(m_objectwrp.XRelativeToPage + 3 + 3, y, m_objectwrp.w - 6, Int(size.Height))
        Return re
    End Function

    ''' <summary>
    ''' Opens the caption editor over the button. It needs the play panel and a visible object, and
    ''' it replaces any editor already open. Invisible and picto buttons get none. Alignment follows
    ''' the caption's anchor column.
    ''' </summary>
    Public Sub ShowEditLabel(ByVal focused As Boolean, ByVal mx As Integer, ByVal my As Integer)
        Dim pp As Panel = FindPanelPlay()
        If pp Is Nothing Then
            Return
        End If
        If m_objectwrp.IsEditVisible = False Or m_objectwrp.IsGroupVisible = False Then
            Exit Sub
        End If
        Dim re As System.Drawing.Rectangle = GetEditLabelBound()


        If m_edittextbox IsNot Nothing Then
            HideEditLabel()
        End If

        If m_style = ButInvisible Then
            Return
        End If

        If Me.IsButPicto Then
            Return
        End If


        m_edittextbox = New NoContextMenuTextBox
        m_edittextbox.Font = m_labelup.lf.CreateFont
        m_edittextbox.Left = re.Left
        m_edittextbox.Top = re.Top
        m_edittextbox.Width = re.Width
        m_edittextbox.Height = re.Height
        m_edittextbox.BorderStyle = BorderStyle.None
        Select Case m_labelup.position
            Case 1, 5, 7
                m_edittextbox.TextAlign = HorizontalAlignment.Left
            Case 0, 2, 4
                m_edittextbox.TextAlign = HorizontalAlignment.Center
            Case 3, 6, 8
                m_edittextbox.TextAlign = HorizontalAlignment.Right
        End Select


        pp.Controls.Add(m_edittextbox)

        m_edittextbox.Text = m_labelup.text
        If focused Then
            ' mx and my are converted with PointToClient, i.e. treated as screen coordinates. A
            ' negative character index is clamped to 0 for the caret.
            Dim posmouse As Point = m_edittextbox.PointToClient(New Point(mx, my))
            Dim sel As Integer = m_edittextbox.GetCharIndexFromPosition(posmouse)
            m_edittextbox.SelectionStart = Math.Max(sel, 0)
            m_edittextbox.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Removes and disposes the editor together with the font ShowEditLabel created for it. If the
    ''' play panel cannot be found, the editor is left as is.
    ''' </summary>
    Public Sub HideEditLabel()
        If m_edittextbox Is Nothing Then
            Return
        End If
        Dim pp As Panel = FindPanelPlay()
        If pp Is Nothing Then
            Return
        End If
        pp.Controls.Remove(m_edittextbox)
        Dim f As Font = m_edittextbox.Font
        m_edittextbox.Dispose()
        f.Dispose()
        m_edittextbox = Nothing
    End Sub

    ''' <summary>
    ''' Moving or resizing closes an open caption editor. The message is never consumed, so the
    ''' result is always False.
    ''' </summary>
    Public Overrides Function WindowsMessage(ByVal msg As Integer, ByVal wparam As Integer, ByVal lparam As Integer, ByRef retval As Integer) As Boolean
        If msg = WM_MOVE Then
            If m_edittextbox Is Nothing Then
                Return False
            End If
            HideEditLabel()
            Return False
        ElseIf msg = WM_SIZE Then
            If m_edittextbox Is Nothing Then
                Return False
            End If
            HideEditLabel()
            Return False
        End If


        Return False
    End Function

    ''' <summary>
    ''' True only for image buttons whose up mask source file name starts with "02_" and ends with
    ''' ".src". A path that FileInfo rejects is caught and counts as False.
    ''' </summary>
    Public Function IsButPicto() As Boolean
        Dim filename As String = ""
        If m_style <> ButBitmap Then
            Return False
        End If

        filename = m_srcfilenameUp
        Try
            If filename.Length = 0 Then
                Return False
            End If
            Dim f As New System.IO.FileInfo(filename)
            If f.Name.StartsWith("02_") And f.Name.EndsWith(".src") Then
                Return True
            End If
        Catch

        End Try
        Return False
    End Function

    Public Overrides Sub SetTabPosition(ByVal tab As Object)
        ' Late-bound call on the position tab with a fixed set of flags for this object type.
        tab.InitTP(m_objectwrp, True, True, True, False, False, True, True, True, True)
        tab.Visible = True
    End Sub
End Class
