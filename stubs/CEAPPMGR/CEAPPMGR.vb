' Stand-in for ActiveSync's CE Application Manager (CEAPPMGR.EXE), a Windows host program that
' can't be had here. "/register" records this exe under the App Paths key, as ActiveSync's install
' does; given a package .ini it installs the CAB files that the package names onto the stand-in
' device, the folder "device" beside this exe.
Module CEAppManager

    Function Main(ByVal args() As String) As Integer
        Dim self As String = System.Reflection.Assembly.GetExecutingAssembly().Location
        If args.Length = 1 AndAlso args(0) = "/register" Then
            Registry.SetValue("HKEY_LOCAL_MACHINE\software\Microsoft\Windows\CurrentVersion\App Paths\CEAPPMGR.EXE", "", self)
            Return 0
        End If
        Try
            Dim ini As String = args(0)
            Dim component As String = IniValue(ini, "CEAppManager", "Component")
            Dim device As String = Path.Combine(Path.GetDirectoryName(self), "device")
            Directory.CreateDirectory(device)
            For Each listed As String In IniValue(ini, component, "CabFiles").Split(","c)
                Dim cab As String = listed.Trim()
                File.Copy(Path.Combine(Path.GetDirectoryName(ini), cab), Path.Combine(device, cab), True)
                Console.WriteLine("Installed " & cab & " on the device")
            Next
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("CE Application Manager: " & ex.Message)
            Return 1
        End Try
    End Function

    ' The value of key in [section] of an ini file; a missing section or key is an error.
    Private Function IniValue(ByVal ini As String, ByVal section As String, ByVal key As String) As String
        Dim current As String = ""
        For Each line As String In File.ReadAllLines(ini)
            line = line.Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                current = line.Substring(1, line.Length - 2)
            ElseIf String.Equals(current, section, StringComparison.OrdinalIgnoreCase) AndAlso line.Contains("=") AndAlso
                    String.Equals(line.Split("="c)(0).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                Return line.Substring(line.IndexOf("="c) + 1).Trim()
            End If
        Next
        Throw New InvalidDataException("no " & key & " in section [" & section & "] of " & ini)
    End Function

End Module
