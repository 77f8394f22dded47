''' <summary>
''' Reads one button's saved settings from an older page-file format into the OBJBut given to the
''' constructor. Each value comes in sequence from a KernFileIO stream, and the kernel supplies the
''' page version, path resolution and missing-file checks. Load is the entry point. It runs Load2,
''' which picks a field layout by page version and reads the style, the state flags, the
''' style-specific colors or image names, three labels and three mask lists. Load then drops
''' generated image files and clears the wrapper's border frame. The fields are read in order, so
''' every LoadStringW call must match the saved layout; one extra or missing read shifts all later
''' fields.
''' </summary>
Public Class CLoadOld
    Public m_button As OBJBut
    Public m_kernel As LMHypKernelWrp11.CLMKernel
    ''' <summary>
    ''' Only stores the two references; nothing is read until Load is called.
    ''' </summary>
    Public Sub New(ByRef but As OBJBut, ByRef kern As LMHypKernelWrp11.CLMKernel)
        m_button = but
        m_kernel = kern
    End Sub
    'SERIALIZATION BLOCK
    Private Function LoadMaskList(ByVal fio As KernFileIO.KernFileIO, ByRef masks As LMWebCreatorCommon.Context.Pages.CMask(), ByRef srcfilename As String) As Boolean
        Dim temp As String = ""
        Dim count As Integer
        Dim ind As Integer
        Dim mask As LMWebCreatorCommon.Context.Pages.CMask

        ' The first string is the mask count. A "}" there means no mask list is stored, so the
        ' method returns False without touching masks.
        fio.LoadStringW(temp)
        If temp.IndexOf("}") >= 0 Then
            Return (False)
        End If
        ' CInt throws on a non-numeric count. A count of 0 gives ReDim masks(0 To -1), an empty
        ' array, which callers test with Count.
        count = CInt(temp)

        ReDim masks(0 To count - 1)

        ' Each mask takes two strings, its filename and then its mask color name, in that order.
        For ind = 0 To count - 1
            masks(ind) = New LMWebCreatorCommon.Context.Pages.CMask

            mask = masks(ind)
            fio.LoadStringW(mask.filename)
            ' The path is made absolute first, so CheckFile checks and reports the resolved file.
            mask.filename = m_kernel.FileToAbsolutePath(mask.filename)
            m_kernel.CheckFile(mask.filename, 1, 0, m_kernel.GetCurrentPageFilename, m_button.ObjectName, "BUTTON:LoadMaskList: mask->filename does not exist")
            fio.LoadStringW(mask.maskcolor.name)
        Next

        ' A source filename is stored only when at least one mask exists. A value starting with
        ' "Value:" is neither resolved nor checked as a file.
        If count > 0 Then
            fio.LoadStringW(srcfilename)
            If srcfilename.IndexOf("Value:") < 0 Then
                srcfilename = m_kernel.FileToAbsolutePath(srcfilename)
                m_kernel.CheckFile(srcfilename, 1, 0, m_kernel.GetCurrentPageFilename, m_button.ObjectName, "BUTTON:LoadMaskList: srcFilename does not exist")
            End If
        End If

        Return (True)
    End Function

    ''' <summary>
    ''' Turns "R G B T" into an ARGB hex string. For example, "255 0 16 1" gives "ARGB:00FF0010". T
    ''' = 1 gives alpha 00 and any other T gives FF. Right("00" &amp; Hex(x), 2) pads each channel
    ''' to two digits, so 0 becomes "00" and 16 becomes "10".
    ''' </summary>
    Private Function SetStrColor(ByVal buffer As String) As String
        Dim iR As Integer
        Dim iG As Integer
        Dim iB As Integer
        Dim iTrans As Integer
        Dim Tcol() As String

        Tcol = buffer.Split(" ")
        iR = CInt(Tcol(0))
        iG = CInt(Tcol(1))
        iB = CInt(Tcol(2))
        iTrans = CInt(Tcol(3))
        If iTrans = 1 Then
            Return ("ARGB:00" & Right("00" & Hex(iR), 2) & Right("00" & Hex(iG), 2) & Right("00" & Hex(iB), 2))
        Else
            Return ("ARGB:FF" & Right("00" & Hex(iR), 2) & Right("00" & Hex(iG), 2) & Right("00" & Hex(iB), 2))
        End If
    End Function

    ''' <summary>
    ''' A label is four strings in order: text, "style position dx dy", font string, and an "R G B
    ''' T" color.
    ''' </summary>
    Private Sub LoadLabel(ByVal fio As KernFileIO.KernFileIO, ByRef label As OBJBut.Label)
        Dim temp As String = ""
        Dim Tcol() As String

        fio.LoadStringW(label.text)
        ' "NULL" stands for empty text, and a "TT:" prefix is stripped from the stored text.
        If label.text = "NULL" Then
            label.text = ""
        ElseIf label.text.StartsWith("TT:") Then
            label.text = label.text.Substring(3)
        End If

        fio.LoadStringW(temp)
        Tcol = temp.Split(" ")
        label.textstyle = CInt(Tcol(0))
        label.position = CInt(Tcol(1))
        label.dx = CInt(Tcol(2))
        label.dy = CInt(Tcol(3))

        fio.LoadStringW(label.lf.fontStr)

        fio.LoadStringW(temp)
        Tcol = temp.Split(" ")
        ' Alpha is (1 - T) * 255, so T = 1 gives a fully transparent color and T = 0 gives an
        ' opaque one. Any other T falls outside 0–255, and FromArgb throws.
        label.lf.col = System.Drawing.Color.FromArgb((1 - CInt(Tcol(3))) * 255, CInt(Tcol(0)), CInt(Tcol(1)), CInt(Tcol(2)))
    End Sub

    Private Sub LoadLabelDn(ByVal fio As KernFileIO.KernFileIO)
        Dim temp As String = ""
        Dim temparr() As String

        ' After the label comes a line whose two tokens, through CBool, say whether the down state
        ' reuses the up label's settings and text.
        LoadLabel(fio, m_button.m_labeldn)

        fio.LoadStringW(temp)

        temparr = temp.Split(" ")
        m_button.m_DownUseTxtUpSetting = CBool(temparr(0))
        m_button.m_DownUseTxtUpText = CBool(temparr(1))

    End Sub

    Private Sub LoadLabelOver(ByVal fio As KernFileIO.KernFileIO)
        Dim temp As String = ""
        Dim temparr() As String

        ' Same layout as the down label: the label, then two CBool flags for reusing the up
        ' label's settings and text.
        LoadLabel(fio, m_button.m_labelover)

        fio.LoadStringW(temp)

        temparr = temp.Split(" ")
        m_button.m_OverUseTxtUpSetting = CBool(temparr(0))
        m_button.m_OverUseTxtUpText = CBool(temparr(1))
    End Sub

    Private Function LoadBefore6(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Return (True)
    End Function

    Private Function Load2(ByVal fio As KernFileIO.KernFileIO) As Boolean
        'general properties
        Dim val As String = ""

        Dim tempArr() As String

        If m_kernel.GetCurPageVersion() <= m_kernel.VersionStringToDouble("6.0.0.1") Then
            Return (LoadBefore6(fio))

        ElseIf m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("6.0.0.2") And m_kernel.GetCurPageVersion() <= m_kernel.VersionStringToDouble("6.0.0.3") Then
            If Not LoadBefore6(fio) Then
                Return False
            End If

            ' A missing mask list stops the load, but the result is still True.
            If Not (LoadMaskList(fio, m_button.m_masksUp, m_button.m_srcfilenameUp)) Then
                Return (True)
            End If
            If Not (LoadMaskList(fio, m_button.m_masksDn, m_button.m_srcfilenameDn)) Then
                Return (True)
            End If
            If Not (LoadMaskList(fio, m_button.m_masksOver, m_button.m_srcfilenameOver)) Then
                Return (True)
            End If
            ' A non-empty mask list replaces the plain image, so the filename is cleared.
            ' Otherwise the existing filename is checked for existence.
            If m_button.m_masksUp.Count > 0 Then
                m_button.m_FilenameUp = ""
            End If
            If m_button.m_FilenameUp <> "" Then
                m_kernel.CheckFile(m_button.m_FilenameUp, 1, 0, m_kernel.GetCurrentPageFilename, m_button.ObjectName, "BUTTON:Load - FilenameUp not found")
            End If

            If m_button.m_masksDn.Count > 0 Then
                m_button.m_FilenameDn = ""
            End If
            If m_button.m_FilenameDn <> "" Then
                m_kernel.CheckFile(m_button.m_FilenameDn, 1, 0, m_kernel.GetCurrentPageFilename, m_button.ObjectName, "BUTTON:Load - FilenameDn not found")
            End If

            If m_button.m_masksOver.Count > 0 Then
                m_button.m_FilenameOver = ""
            End If
            If m_button.m_FilenameOver <> "" Then
                m_kernel.CheckFile(m_button.m_FilenameOver, 1, 0, m_kernel.GetCurrentPageFilename, m_button.ObjectName, "BUTTON:Load - FilenameOver not found")
            End If
            Return True

        End If

        ' Every other version reaches this point, and the style is always the first field.
        fio.LoadStringW(val)
        m_button.m_style = CInt(val)

        If m_kernel.GetCurPageVersion() = m_kernel.VersionStringToDouble("6.0.0.4") Then
            fio.LoadStringW(val)
            m_button.m_EpaisseurUp = CInt(val)
            fio.LoadStringW(val)
            m_button.m_ContourUp = SetStrColor(val)
            fio.LoadStringW(val)
            m_button.m_BackgroundUp = SetStrColor(val)
        End If

        ' One line holds two flags: is2state and initpress.
        fio.LoadStringW(val)
        tempArr = val.Split(" ")
        m_button.m_is2state = CBool(tempArr(0))
        m_button.m_initpress = CBool(tempArr(1))

        'if style = 2D then load 
        If m_button.m_style = OBJBut.e_TYPESTYLE.TYPESTYLEBUT_2D Then
            If m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("6.0.0.5") And m_kernel.GetCurPageVersion() < m_kernel.VersionStringToDouble("7.0.0.0") Then
                fio.LoadStringW(val)
                m_button.m_ContourUp = SetStrColor(val)
                fio.LoadStringW(val)
                m_button.m_BackgroundUp = SetStrColor(val)
                fio.LoadStringW(val)
                tempArr = val.Split(" ")
                m_button.m_EpaisseurUp = CInt(tempArr(0))

                fio.LoadStringW(val)
                m_button.m_ContourDn = SetStrColor(val)
                fio.LoadStringW(val)
                m_button.m_BackgroundDn = SetStrColor(val)
                fio.LoadStringW(val)
                tempArr = val.Split(" ")
                m_button.m_EpaisseurDn = CInt(tempArr(0))
                m_button.m_DownUse2DUpColorSetting = CBool(tempArr(1))

                fio.LoadStringW(val)
                m_button.m_ContourOver = SetStrColor(val)
                fio.LoadStringW(val)
                m_button.m_BackgroundOver = SetStrColor(val)
                fio.LoadStringW(val)
                tempArr = val.Split(" ")
                m_button.m_EpaisseurOver = CInt(tempArr(0))
                m_button.m_OverUse2DUpColorSetting = CBool(tempArr(1))
            ElseIf m_kernel.GetCurPageVersion() >= m_kernel.VersionStringToDouble("7.0.0.0") Then
                fio.LoadStringW(m_button.m_ContourUp)
                fio.LoadStringW(m_button.m_BackgroundUp)
                fio.LoadStringW(val)
                tempArr = val.Split(" ")
                m_button.m_EpaisseurUp = CInt(tempArr(0))

                fio.LoadStringW(m_button.m_ContourDn)
                fio.LoadStringW(m_button.m_BackgroundDn)
                fio.LoadStringW(val)
                tempArr = val.Split(" ")
                m_button.m_EpaisseurDn = CInt(tempArr(0))
                m_button.m_DownUse2DUpColorSetting = CBool(tempArr(1))

                fio.LoadStringW(m_button.m_ContourOver)
                fio.LoadStringW(m_button.m_BackgroundOver)
                fio.LoadStringW(val)
                tempArr = val.Split(" ")
                m_button.m_EpaisseurOver = CInt(tempArr(0))
                m_button.m_OverUse2DUpColorSetting = CBool(tempArr(1))
            End If
        ElseIf m_button.m_style = OBJBut.e_TYPESTYLE.TYPESTYLEBUT_IMAGE Then

            ' Each image state is a filename followed by three strings that are read only to skip
            ' them; the over state skips four. "NULL" means no image.
            fio.LoadStringW(m_button.m_FilenameUp)
            If m_button.m_FilenameUp = "NULL" Then m_button.m_FilenameUp = ""
            fio.LoadStringW(val)
            fio.LoadStringW(val)
            fio.LoadStringW(val)

            fio.LoadStringW(m_button.m_FilenameDn)
            If m_button.m_FilenameDn = "NULL" Then m_button.m_FilenameDn = ""
            fio.LoadStringW(val)
            fio.LoadStringW(val)
            fio.LoadStringW(val)

            fio.LoadStringW(m_button.m_FilenameOver)
            If m_button.m_FilenameOver = "NULL" Then m_button.m_FilenameOver = ""
            fio.LoadStringW(val)
            fio.LoadStringW(val)
            fio.LoadStringW(val)
            fio.LoadStringW(val)

        End If

        ' Labels are stored in the order up, down, over.
        LoadLabel(fio, m_button.m_labelup)
        LoadLabelDn(fio)
        LoadLabelOver(fio)

        ' If a mask list is missing, the load returns early with True. The filenames then keep
        ' their stored, unresolved form.
        If Not (LoadMaskList(fio, m_button.m_masksUp, m_button.m_srcfilenameUp)) Then
            Return (True)
        End If
        If Not (LoadMaskList(fio, m_button.m_masksDn, m_button.m_srcfilenameDn)) Then
            Return (True)
        End If

        If Not (LoadMaskList(fio, m_button.m_masksOver, m_button.m_srcfilenameOver)) Then
            Return (True)
        End If

        ' Filenames are resolved only when non-empty, and only after all mask lists have been
        ' read.
        If m_button.m_FilenameUp <> "" Then
            m_button.m_FilenameUp = m_kernel.FileToAbsolutePath(m_button.m_FilenameUp)
        End If

        If m_button.m_FilenameDn <> "" Then
            m_button.m_FilenameDn = m_kernel.FileToAbsolutePath(m_button.m_FilenameDn)
        End If

        If m_button.m_FilenameOver <> "" Then
            m_button.m_FilenameOver = m_kernel.FileToAbsolutePath(m_button.m_FilenameOver)
        End If

        Return (True)
    End Function

    Private Sub CleanGenFile(ByRef filename As String)
        ' Targets only names containing "_gen_" that are not http URLs. The delete needs the
        ' resolved full path to still contain the marker.
        If filename.IndexOf("_gen_") >= 0 And filename.IndexOf("http:") < 0 Then
            Try
                Dim fullPath As String = System.IO.Path.GetFullPath(filename)
                If fullPath.IndexOf("_gen_") >= 0 Then
                    System.IO.File.Delete(fullPath)
                End If
            Catch ex As Exception
                'do nothing
            End Try
            ' The reference is cleared whether or not the delete ran or succeeded, because any
            ' exception is swallowed.
            filename = ""
        End If
    End Sub

    Public Function Load(ByVal fio As KernFileIO.KernFileIO) As Boolean
        Dim val As Boolean = Load2(fio)
        ' Cleanup runs even when Load2 stopped early, so generated images from a partial load are
        ' still dropped.
        CleanGenFile(m_button.m_FilenameUp)
        CleanGenFile(m_button.m_FilenameDn)
        CleanGenFile(m_button.m_FilenameOver)

        ' The border frame is cleared after every load, whatever Load2 returned.
        m_button.m_objectwrp.BorderFrame = ""
        Return (val)
    End Function
End Class
