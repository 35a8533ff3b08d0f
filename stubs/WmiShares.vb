' Stand-in for the WMI service of the remote computers (root\cimv2, class Win32_Share), compiled
' in where there is no COM. Each computer's shares live in a text file named after it, in the
' folder SHARE_COMPUTERS names (else the current one): a share a line, name, path and description
' separated by tabs. A computer with no file is switched off.
Module WmiShares
    Public Function GetObject(ByVal PathName As String) As Object
        Dim computer As String = Text.RegularExpressions.Regex.Match(PathName, "^winmgmts:(?:\{[^}]*\}!)?[/\\]{2}([^/\\]*)").Groups(1).Value
        Dim file As String = IO.Path.Combine(If(Environment.GetEnvironmentVariable("SHARE_COMPUTERS"), ""), computer)
        If Not IO.File.Exists(file) Then
            Throw New Runtime.InteropServices.COMException("The RPC server is unavailable.", &H800706BA)
        End If
        Return New Win32ShareClass(file)
    End Function

    ''' <summary>The Win32_Share class of one computer, as its WMI service and as the class object.</summary>
    Public Class Win32ShareClass
        Private ReadOnly File As String

        Public Sub New(ByVal File As String)
            Me.File = File
        End Sub

        Public Function InstancesOf(ByVal ClassName As String) As List(Of Win32Share)
            Dim shares As New List(Of Win32Share)
            For Each line As String In IO.File.ReadAllLines(File)
                If line <> "" Then shares.Add(New Win32Share(File, line))
            Next
            Return shares
        End Function

        Public Function [Get](ByVal ClassName As String) As Win32ShareClass
            Return Me
        End Function

        ''' <summary>Answers SELECT * FROM Win32_Share WHERE Name = '...', the quoted name read with its escapes undone.</summary>
        Public Function ExecQuery(ByVal Query As String) As List(Of Win32Share)
            Dim quoted As String = Text.RegularExpressions.Regex.Match(Query, "Name = '((?:[^'\\]|\\.)*)'").Groups(1).Value
            Dim name As String = Text.RegularExpressions.Regex.Replace(quoted, "\\(.)", "$1")
            Return InstancesOf("Win32_Share").FindAll(Function(share) share.Name = name)
        End Function

        ''' <summary>Shares the folder and answers 0, or 9 for a name with a character Windows refuses.</summary>
        Public Function Create(ByVal Path As String, ByVal Name As String, ByVal Type As Integer, ByVal MaximumAllowed As Integer, ByVal Description As String) As Integer
            If Name.IndexOfAny("""/\[]:|<>+=;,?*".ToCharArray()) >= 0 Then Return 9
            Dim lines As New List(Of String)(IO.File.ReadAllLines(File))
            lines.Add(Name & vbTab & Path & vbTab & Description)
            IO.File.WriteAllLines(File, lines)
            Return 0
        End Function
    End Class

    Public Class Win32Share
        Private ReadOnly File, Line As String
        Public ReadOnly Name, Path, Description As String

        Public Sub New(ByVal File As String, ByVal Line As String)
            Me.File = File
            Me.Line = Line
            Dim fields() As String = (Line & vbTab & vbTab).Split(vbTab)
            Name = fields(0)
            Path = fields(1)
            Description = fields(2)
        End Sub

        Public Sub Delete()
            Dim lines As New List(Of String)(IO.File.ReadAllLines(File))
            lines.Remove(Line)
            IO.File.WriteAllLines(File, lines)
        End Sub
    End Class
End Module
