' Stand-in for the editor's page file library (KernFileIO): the editor itself is not part of this
' repository. A page file holds one value a line, in UTF-8.
Namespace KernFileIO
    Public Class KernFileIO
        Private m_reader As StreamReader
        Private m_writer As StreamWriter

        ''' <summary>
        ''' Opens filename for writing when write is True, else for reading.
        ''' </summary>
        Public Sub New(ByVal filename As String, ByVal write As Boolean)
            If write Then
                m_writer = New StreamWriter(filename, False, New System.Text.UTF8Encoding(False))
            Else
                m_reader = New StreamReader(filename, System.Text.Encoding.UTF8)
            End If
        End Sub

        Public Sub WriteString(ByVal s As String)
            m_writer.WriteLine(s)
        End Sub

        ''' <summary>
        ''' Reads the next line into s. At the end of the file s becomes "" and False is returned.
        ''' </summary>
        Public Function LoadStringW(ByRef s As String) As Boolean
            Dim line As String = m_reader.ReadLine()
            s = If(line, "")
            Return line IsNot Nothing
        End Function

        Public Sub Close()
            If m_writer IsNot Nothing Then m_writer.Close()
            If m_reader IsNot Nothing Then m_reader.Close()
        End Sub
    End Class
End Namespace
