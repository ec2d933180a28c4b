''' <summary>
''' Lays out client folders for a test and opens Form1 on them, the way the program starts it.
''' </summary>
Public Module Clients
    Public Const Windowed As String = """ScreenWidth"" ""1024""" & vbCrLf & """ScreenWindowed"" ""1""" & vbCrLf & """Gamma"" ""1""" & vbCrLf
    Public Const FullScreen As String = """ScreenWidth"" ""1024""" & vbCrLf & """ScreenWindowed"" ""0""" & vbCrLf & """Gamma"" ""1""" & vbCrLf

    Sub New()
        ' Mono keeps HKEY_LOCAL_MACHINE in this folder, so the machine's own registry is never touched.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", NewFolder())
    End Sub

    Public Function NewFolder() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "screen-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>
    ''' Lays out a client in dir holding the files Form1 checks for; a Nothing config lays out none.
    ''' </summary>
    Public Function MakeClient(ByVal dir As String, ByVal config As String) As String
        If config Is Nothing Then Return dir
        Directory.CreateDirectory(Path.Combine(dir, "bin"))
        Directory.CreateDirectory(Path.Combine(dir, "hfs"))
        File.WriteAllText(Path.Combine(dir, "heroes.exe"), "")
        File.WriteAllText(Path.Combine(dir, "CurrentInfo.txt"), "")
        File.WriteAllText(Path.Combine(dir, "MabinogiHeroesEndingFlash.exe"), "")
        File.WriteAllText(Path.Combine(dir, "bin", "config_material.txt"), config)
        Return dir
    End Function

    ''' <summary>
    ''' Shows a new Form1 on a live client (root\ko-KR) and a test client with these configs.
    ''' Form1 is never closed: closing it runs End.
    ''' </summary>
    Public Function OpenForm1(ByVal liveConfig As String, ByVal testConfig As String, Optional ByRef root As String = Nothing) As Screen.Form1
        root = NewFolder()
        MakeClient(Path.Combine(root, "ko-KR"), liveConfig)
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Nexon\Heroes\ko-KR", "RootPath", root)
        Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Nexon\Heroes-Test\ko-KR-x-TEST", "RootPath", MakeClient(Path.Combine(root, "test"), testConfig))
        Dim form As New Screen.Form1
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Runs the action with the thread's regional settings set to the named culture.
    ''' </summary>
    Public Sub WithCulture(ByVal name As String, ByVal action As Action)
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(name)
        Try
            action()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    Public Function Control(ByVal form As Form, ByVal name As String) As Control
        Return form.Controls(name)
    End Function

    ''' <summary>
    ''' Closes each message box that opens while the action runs, and returns how many there were.
    ''' </summary>
    Public Function AnswerMessageBoxes(ByVal action As Action) As Integer
        Dim closed = 0
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToArray()
                                       box.Close()
                                       closed += 1
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return closed
    End Function
End Module
