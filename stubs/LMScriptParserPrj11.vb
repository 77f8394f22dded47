' Stand-in for the editor's script parser (LMScriptParserPrj11). The editor itself is not part of
' this repository.
Namespace LMScriptParserPrj11
    Public Class CLMScriptParser10
        ''' <summary>
        ''' Finds "function name(" in script: startpos and endpos are the positions of its first and
        ''' last characters, code its text up to the matching closing brace. code stays Nothing when
        ''' there is no such function.
        ''' </summary>
        Public Sub GetFunction(ByVal script As String, ByVal name As String, ByRef startpos As Integer, ByRef endpos As Integer, ByRef code As String)
            Dim found As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(If(script, ""), "\bfunction\s+" & Text.RegularExpressions.Regex.Escape(name) & "\s*\(")
            If Not found.Success Then Return
            Dim depth As Integer = 0
            For i As Integer = script.IndexOf("{"c, found.Index) To script.Length - 1
                If i < 0 Then Return
                If script(i) = "{"c Then depth += 1
                If script(i) = "}"c Then depth -= 1
                If depth = 0 Then
                    startpos = found.Index
                    endpos = i
                    code = script.Substring(startpos, endpos - startpos + 1)
                    Return
                End If
            Next
        End Sub
    End Class
End Namespace
