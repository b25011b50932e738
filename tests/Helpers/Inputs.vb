''' <summary>Inputs of the tests' own, made in a temporary folder.</summary>
Public Module Inputs

    Public Function NewFolder() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "inputs-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>A tar.gz of the given files (path within the archive, content), made with tar.</summary>
    Public Function TarGz(ByVal ParamArray files() As KeyValuePair(Of String, String)) As String
        Dim d As String = NewFolder()
        For Each f In files
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(d, f.Key)))
            File.WriteAllText(Path.Combine(d, f.Key), f.Value)
        Next
        Dim archive As String = d & ".tar.gz"
        Process.Start("tar", "czf " & archive & " -C " & d & " " & String.Join(" ", files.Select(Function(f) f.Key))).WaitForExit()
        Return archive
    End Function

    Public Function Entry(ByVal name As String, ByVal content As String) As KeyValuePair(Of String, String)
        Return New KeyValuePair(Of String, String)(name, content)
    End Function

    ''' <summary>Text of random letters that compresses little, so that archives are tens of KB.</summary>
    Public Function Noise(ByVal length As Integer) As String
        Dim bytes(length * 3 \ 4) As Byte
        Dim random As New Random(length)
        random.NextBytes(bytes)
        Return Convert.ToBase64String(bytes).Substring(0, length)
    End Function

    ''' <summary>A Neutrino image: usr/local/bin/neutrino of 20000 bytes and a German neutrino.conf.</summary>
    Public Function NeutrinoImage() As String
        Return TarGz(Entry("usr/local/bin/neutrino", Noise(20000)),
                     Entry("usr/local/share/config/neutrino.conf", "language=deutsch" & vbLf & "epg_dir=/media/sda1/epg" & vbLf))
    End Function

End Module
