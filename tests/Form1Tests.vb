''' <summary>
''' Drives Form1 through the Clients helpers. Each test lays out a live and a test client in fresh
''' temporary folders, registers their root paths, shows the form, and then checks button captions,
''' enabled states, config files on disk or the search window. Forms are left open, since closing
''' Form1 runs End. Nothing is shared between tests, because OpenForm1 makes a new root for each
''' call.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' Expected caption on a client's button when MakeClient got a Nothing config and so laid out
    ''' no files for that client.
    ''' </summary>
    Private Const NotInstalled As String = "클라이언트가 설치되지 않았습니다."

    <Fact>
    Public Sub StartShowsEachClientsModeFromItsConfig()
        ' The two clients get opposite modes, so each caption must come from its own client's
        ' config and not from the other's.
        Dim form = OpenForm1(Windowed, FullScreen)
        Assert.Equal("정식 서버: 창 모드", Control(form, "Sever_Windowed").Text)
        Assert.Equal("테스트 서버: 전체 화면", Control(form, "TEST_Windowed").Text)
        ' And does not short-circuit, so all three Enabled values are read, and each must be True
        ' when both clients exist.
        Assert.True(Control(form, "Sever_Windowed").Enabled And Control(form, "TEST_Windowed").Enabled And Control(form, "Dl_Ad").Enabled)
    End Sub

    <Fact>
    Public Sub StartWithoutClientsDisablesTheButtons()
        ' The registry still points at both folders, but neither holds any files.
        Dim form = OpenForm1(Nothing, Nothing)
        Assert.Equal(NotInstalled, Control(form, "Sever_Windowed").Text)
        Assert.Equal(NotInstalled, Control(form, "TEST_Windowed").Text)
        ' Or does not short-circuit, so any enabled button fails the test, the ad button included.
        Assert.False(Control(form, "Sever_Windowed").Enabled Or Control(form, "TEST_Windowed").Enabled Or Control(form, "Dl_Ad").Enabled)
    End Sub

    <Fact>
    Public Sub StartWithAConfigLackingTheKeySaysItCouldNotLoad()
        ' The files are present, but the config has no ScreenWindowed line. The caption expected
        ' here differs from NotInstalled, so a config that cannot be read is kept apart from a
        ' missing client.
        Dim form = OpenForm1("""ScreenWidth"" ""1024""" & vbCrLf, Nothing)
        Assert.Equal("설정파일을 로드하지 못했습니다.", Control(form, "Sever_Windowed").Text)
        Assert.False(Control(form, "Sever_Windowed").Enabled)
        Assert.Equal(NotInstalled, Control(form, "TEST_Windowed").Text)
        Assert.False(Control(form, "Dl_Ad").Enabled)
    End Sub

    <Fact>
    Public Sub ToggleLiveRewritesItsConfig()
        ' Filled by OpenForm1 through its ByRef parameter, so the test can find the config files
        ' it must check.
        Dim root As String = Nothing
        Dim form = OpenForm1(FullScreen, FullScreen, root)
        AssertToggles(Control(form, "Sever_Windowed"), Path.Combine(root, "ko-KR", "bin", "config_material.txt"), "정식 서버")
        ' Toggling one client must leave the other client's config exactly as it was written.
        Assert.Equal(FullScreen, File.ReadAllText(Path.Combine(root, "test", "bin", "config_material.txt")))
    End Sub

    <Fact>
    Public Sub ToggleTestRewritesItsConfig()
        Dim root As String = Nothing
        Dim form = OpenForm1(FullScreen, FullScreen, root)
        AssertToggles(Control(form, "TEST_Windowed"), Path.Combine(root, "test", "bin", "config_material.txt"), "테스트 서버")
        Assert.Equal(FullScreen, File.ReadAllText(Path.Combine(root, "ko-KR", "bin", "config_material.txt")))
    End Sub

    ''' <summary>
    ''' Starts from a FullScreen config. Each click must rewrite the whole file to match the other
    ''' constant exactly, including the ScreenWidth and Gamma lines and the final line break. The
    ''' caption must change along with the file.
    ''' </summary>
    Private Sub AssertToggles(ByVal button As Button, ByVal config As String, ByVal server As String)
        button.PerformClick()
        Assert.Equal(Windowed, File.ReadAllText(config))
        Assert.Equal(server & ": 창 모드", button.Text)
        button.PerformClick()
        Assert.Equal(FullScreen, File.ReadAllText(config))
        Assert.Equal(server & ": 전체 화면", button.Text)
    End Sub

    <Fact>
    Public Sub DeleteAdRemovesItFromBothClients()
        Dim root As String = Nothing
        ' The two clients are in different modes, which shows that deleting the ad does not depend
        ' on either client's mode.
        Dim form = OpenForm1(FullScreen, Windowed, root)
        Dim button = DirectCast(Control(form, "Dl_Ad"), Button)
        ' AnswerMessageBoxes closes modal forms on a 100 ms timer. Exactly one box must appear for
        ' the whole click, even though the file is deleted from two clients.
        Assert.Equal(1, AnswerMessageBoxes(AddressOf button.PerformClick))
        Assert.False(File.Exists(Path.Combine(root, "ko-KR", "MabinogiHeroesEndingFlash.exe")))
        Assert.False(File.Exists(Path.Combine(root, "test", "MabinogiHeroesEndingFlash.exe")))
    End Sub

    <Fact>
    Public Sub SearchOpensTheTitledSearchWindowAndTheNextSearchReplacesIt()
        ' No client is installed, so searching must work without one.
        Dim form = OpenForm1(Nothing, Nothing)
        ' A trailing period selects server 2, a trailing comma selects server 3, and no suffix
        ' selects server 1. In each case the suffix is dropped from the title and the name.
        ' Non-ASCII characters are escaped as %u followed by four hex digits, while ASCII letters
        ' stay as they are.
        Dim first = Search(form, "한글.", """XE 서버""에서 캐릭터 ""한글""을(를) 검색한 결과입니다.", 2, "%uD55C%uAE00")
        Search(form, "한글,", """테스트 서버""에서 캐릭터 ""한글""을(를) 검색한 결과입니다.", 3, "%uD55C%uAE00")
        ' Opening a second search disposes of the first window instead of keeping both.
        Assert.True(first.IsDisposed)
        Search(form, "ab한", """프리미어 서버""에서 캐릭터 ""ab한""을(를) 검색한 결과입니다.", 1, "ab%uD55C")
    End Sub

    Private Function Search(ByVal form As Screen.Form1, ByVal name As String, ByVal title As String, ByVal server As Integer, ByVal escaped As String) As Screen.Internet_Search
        Control(form, "Char_Name").Text = name
        DirectCast(Control(form, "Search_Button"), Button).PerformClick()
        ' Single throws if no search window is open, or if more than one is.
        Dim window = Application.OpenForms.OfType(Of Screen.Internet_Search)().Single()
        Assert.Equal(title, window.Text)
        Assert.Equal(server, window.SeverBo)
        Assert.Equal(escaped, window.Chars_Name)
        Return window
    End Function
End Class
