' A small WinForms tool that finds two client installs (the main one under Sever_ names and the
' test one under Test_ names), lets the user flip each install's ScreenWindowed setting, deletes
' one bundled executable from both, and opens a search window for a character name. Form1_Load
' must run first. It resolves each install folder from the registry or a default, validates it
' with RealDChk, and reads the whole config text into Sever or Teste. The toggle buttons later
' rewrite that cached text through SettingChange and save it. Load failures set Sever_Bo/Test_Bo
' to False and disable the matching buttons.
Imports Microsoft.VisualBasic.ControlChars
Namespace Screen
Public Class Form1
    ''' <summary>
    ''' The _Di fields hold install folders and the _Adress fields hold the bin\config_material.txt
    ''' path inside each folder; all are set once in Form1_Load and reused by the click handlers.
    ''' </summary>
    Dim Sever_Di, Test_Di, Sever_Adress, Test_Adress As String
    Dim Sever As String
    ''' <summary>
    ''' Sever and Teste keep the config text exactly as read at load and are never refreshed, so
    ''' every save rewrites that original text with only the value character changed.
    ''' </summary>
    Dim Teste As String
    Dim Sever_Windowed_S As String
    Dim Test_Windowed_S As String
    ''' <summary>
    ''' ProgramFiles(0) is the first character of the Program Files path, its drive letter, so each
    ''' default folder sits on that same drive.
    ''' </summary>
    Dim Default_Test As String = My.Computer.FileSystem.SpecialDirectories.ProgramFiles(0) & ":\Nexon\Heroes-Test"
    Dim Default_Sever As String = My.Computer.FileSystem.SpecialDirectories.ProgramFiles(0) & ":\Nexon\Heroes\ko-KR"

    ''' <summary>
    ''' These stay True unless load finds the install invalid or its config unreadable; Dl_Ad_Click
    ''' uses them to choose its "already deleted" message.
    ''' </summary>
    Dim Test_Bo As Boolean = True
    Dim Sever_Bo As Boolean = True

#Region "Load"
    ''' <summary>
    ''' Returns True only when all five checked paths exist; the first missing one returns False.
    ''' </summary>
    Private Function RealDChk(ByVal Didt As String) As Boolean
        If Not My.Computer.FileSystem.FileExists(Didt & "\heroes.exe") Then
            Return False
        ElseIf Not My.Computer.FileSystem.FileExists(Didt & "\CurrentInfo.txt") Then
            Return False
        ElseIf Not My.Computer.FileSystem.FileExists(Didt & "\bin\config_material.txt") Then
            Return False
        ElseIf Not My.Computer.FileSystem.DirectoryExists(Didt & "\bin") Then
            Return False
        ElseIf Not My.Computer.FileSystem.DirectoryExists(Didt & "\hfs") Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Close_F.Location = New Point(0, 700)

        ' Only the main-server registry value gets "\ko-KR" appended; the test value is used as
        ' stored, and each falls back to its default folder when RealDChk rejects it.
        Sever_Di = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Nexon\Heroes\ko-KR", "RootPath", Nothing) & "\ko-KR"
        Test_Di = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Nexon\Heroes-Test\ko-KR-x-TEST", "RootPath", Nothing)
        If Not RealDChk(Sever_Di) Then Sever_Di = Default_Sever
        If Not RealDChk(Test_Di) Then Test_Di = Default_Test
        Sever_Adress = Sever_Di & "\bin\config_material.txt"
        Test_Adress = Test_Di & "\bin\config_material.txt"

        Dim t, s As Boolean
        t = False
        s = False
        If RealDChk(Sever_Di) Then
            Try
                Sever = My.Computer.FileSystem.ReadAllText(Sever_Adress)
                ' If the key is absent, ReadSetting's Remove(0, -1) throws, so a config without
                ' ScreenWindowed lands in the Catch and sets the flag just like an unreadable
                ' file.
                Sever_Windowed_S = ReadSetting(Sever, "ScreenWindowed")
            Catch ex As Exception
                t = True
            End Try
            ' After a caught exception the value stays Nothing and this briefly picks the
            ' full-screen label; the t block below then overwrites it.
            If Sever_Windowed_S = "1" Then
                Sever_Windowed.Text = "정식 서버: 창 모드"
            Else
                Sever_Windowed.Text = "정식 서버: 전체 화면"
            End If
        Else
            Sever_Windowed.Enabled = False
            Sever_Windowed.Text = "클라이언트가 설치되지 않았습니다."
            Sever_Bo = False
        End If
        If RealDChk(Test_Di) Then
            Try
                Teste = My.Computer.FileSystem.ReadAllText(Test_Adress)
                Test_Windowed_S = ReadSetting(Teste, "ScreenWindowed")
            Catch ex As Exception
                s = True
            End Try

            If Test_Windowed_S = "1" Then
                TEST_Windowed.Text = "테스트 서버: 창 모드"
            Else
                TEST_Windowed.Text = "테스트 서버: 전체 화면"
            End If
        Else
            TEST_Windowed.Enabled = False
            TEST_Windowed.Text = "클라이언트가 설치되지 않았습니다."
            Test_Bo = False
        End If
        If t Then
            Sever_Windowed.Enabled = False
            Sever_Windowed.Text = "설정파일을 로드하지 못했습니다."
            Sever_Bo = False
        End If
        If s Then
            TEST_Windowed.Enabled = False
            TEST_Windowed.Text = "설정파일을 로드하지 못했습니다."
            Test_Bo = False
        End If

        ' Dl_Ad is disabled only when both installs failed; if one is usable, deletion is still
        ' attempted in both folders.
        If Not Sever_Bo And Not Test_Bo Then
            Dl_Ad.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Cuts the text down to the first quoted value after Key. For ScreenWindowed" "1" it removes
    ''' through the key's closing quote, then through the value's opening quote, then stops at the
    ''' closing quote, giving 1.
    ''' </summary>
    Private Function ReadSetting(ByVal LoadString As String, ByVal Key As String) As String
        ReadSetting = LoadString.Remove(0, LoadString.IndexOf(Key))
        ReadSetting = ReadSetting.Remove(0, ReadSetting.IndexOf(Quote) + 1)
        ReadSetting = ReadSetting.Remove(0, ReadSetting.IndexOf(Quote) + 1)
        ReadSetting = ReadSetting.Remove(ReadSetting.IndexOf(Quote))
    End Function

    ''' <summary>
    ''' Replaces exactly one character after the value's opening quote, so the old value must be one
    ''' character long. For "ScreenWindowed" "1" with Value "0" the result is "ScreenWindowed" "0",
    ''' and all other text is kept.
    ''' </summary>
    Private Function SettingChange(ByVal LoadString As String, ByVal Key As String, ByVal Value As String) As Byte()
        Dim Rest As String = LoadString
        Rest = Rest.Remove(0, Rest.IndexOf(Key))
        Rest = Rest.Remove(0, Rest.IndexOf(Quote) + 1)
        Rest = Rest.Remove(0, Rest.IndexOf(Quote) + 1)
        ' Rest now starts at the old value's only character; dropping it and inserting Value swaps
        ' that single character.
        Rest = Rest.Remove(0, 1)
        Rest = Rest.Insert(0, Value)

        ' QuoteIndex ends on the value's opening quote, the same quote the Remove calls above cut
        ' through, so the prefix and the rest join with no gap or overlap.
        Dim QuoteIndex As Integer = LoadString.IndexOf(Key)
        QuoteIndex = LoadString.IndexOf(Quote, QuoteIndex + 1)
        QuoteIndex = LoadString.IndexOf(Quote, QuoteIndex + 1)
        ' Encoding.ASCII writes any character above 0x7F as '?', so only ASCII text in the config
        ' comes back unchanged.
        SettingChange = System.Text.Encoding.ASCII.GetBytes(LoadString.Remove(QuoteIndex + 1) & Rest)
    End Function
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        End
    End Sub
#End Region

#Region "Button"
    Private Sub TEST_Windowed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TEST_Windowed.Click
        Dim Setup As Byte()

        ' The field and label flip before the write, so if WriteAllBytes fails they already show
        ' the new state while the file keeps the old one.
        If Test_Windowed_S = "1" Then
            Setup = SettingChange(Teste, "ScreenWindowed", "0")
            Test_Windowed_S = "0"
            TEST_Windowed.Text = "테스트 서버: 전체 화면"
        Else
            Setup = SettingChange(Teste, "ScreenWindowed", "1")
            Test_Windowed_S = "1"
            TEST_Windowed.Text = "테스트 서버: 창 모드"
        End If

        Try
            ' False overwrites the file rather than appending.
            My.Computer.FileSystem.WriteAllBytes(Test_Adress, Setup, False)
        Catch ex As Exception
            MsgBox("설정을 저장하는 과정에서 오류가 발생했습니다." & vbCrLf & ex.ToString)
        End Try
    End Sub

    Private Sub Sever_Windowed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Sever_Windowed.Click
        Dim Setup As Byte()

        If Sever_Windowed_S = "1" Then
            Setup = SettingChange(Sever, "ScreenWindowed", "0")
            Sever_Windowed_S = "0"
            Sever_Windowed.Text = "정식 서버: 전체 화면"
        Else
            Setup = SettingChange(Sever, "ScreenWindowed", "1")
            Sever_Windowed_S = "1"
            Sever_Windowed.Text = "정식 서버: 창 모드"
        End If

        Try
            My.Computer.FileSystem.WriteAllBytes(Sever_Adress, Setup, False)
        Catch ex As Exception
            MsgBox("설정을 저장하는 과정에서 오류가 발생했습니다." & vbCrLf & ex.ToString)
        End Try
    End Sub

    Private Sub Dl_Ad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Dl_Ad.Click
        Dim Delete_Failed As Boolean
        ' Sever_Deleted and Test_Deleted stay True only for a file that existed and was deleted. A
        ' failed delete clears its flag and sets Delete_Failed, so no "already deleted" message is
        ' shown.
        Dim Sever_Deleted As Boolean = My.Computer.FileSystem.FileExists(Sever_Di & "\MabinogiHeroesEndingFlash.exe")
        Dim Test_Deleted As Boolean = My.Computer.FileSystem.FileExists(Test_Di & "\MabinogiHeroesEndingFlash.exe")
        Try
            If Sever_Deleted Then My.Computer.FileSystem.DeleteFile(Sever_Di & "\MabinogiHeroesEndingFlash.exe")
        Catch exs As Exception
            MsgBox("정식 서버의 광고를 삭제하는 과정에서 오류가 발생하였습니다.", MsgBoxStyle.Exclamation)
            Sever_Deleted = False
            Delete_Failed = True
        End Try
        Try
            If Test_Deleted Then My.Computer.FileSystem.DeleteFile(Test_Di & "\MabinogiHeroesEndingFlash.exe")
        Catch ext As Exception
            MsgBox("테스트 서버의 광고를 삭제하는 과정에서 오류가 발생하였습니다.", MsgBoxStyle.Exclamation)
            Test_Deleted = False
            Delete_Failed = True
        End Try
        ' The first three branches report real deletions; the rest run only when nothing was
        ' deleted and nothing failed, and pick a message from which installs passed load. With
        ' both installs failed the button is disabled, so no branch is needed for that case.
        If Sever_Deleted And Test_Deleted Then
            MsgBox("정식 서버와 테스트 서버의 광고를 삭제하였습니다.", MsgBoxStyle.Information)
        ElseIf Sever_Deleted Then
            MsgBox("정식 서버의 광고를 삭제하였습니다.", MsgBoxStyle.Information)
        ElseIf Test_Deleted Then
            MsgBox("테스트 서버의 광고를 삭제하였습니다.", MsgBoxStyle.Information)
        ElseIf Not Sever_Deleted And Not Test_Deleted And Not Delete_Failed And Test_Bo And Sever_Bo Then
            MsgBox("정식 서버와 테스트 서버에서 광고가 이미 삭제된 상태입니다.", MsgBoxStyle.Information)
        ElseIf Not Sever_Deleted And Not Test_Deleted And Not Delete_Failed And Not Test_Bo And Sever_Bo Then
            MsgBox("정식 서버에서 광고가 이미 삭제된 상태입니다.", MsgBoxStyle.Information)
        ElseIf Not Sever_Deleted And Not Test_Deleted And Not Delete_Failed And Test_Bo And Not Sever_Bo Then
            MsgBox("테스트 서버에서 광고가 이미 삭제된 상태입니다.", MsgBoxStyle.Information)
        End If
        Char_Name.Focus()
    End Sub
#End Region

#Region "SearchChar"
    ''' <summary>
    ''' A trailing "." selects SeverBo 2 and "," selects 3, and either marker is stripped; with no
    ''' marker the full text is used with SeverBo 1. For "abc." the name becomes "abc" with SeverBo
    ''' 2.
    ''' </summary>
    Private Sub Search_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Search_Button.Click
        If Char_Name.Text = "" Then
            MsgBox("검색할 캐릭터 이름을 입력하지 않았습니다.", MsgBoxStyle.Exclamation)
            Char_Name.Focus()
            Exit Sub
        End If
        ' Disposing before setting properties discards any window left from an earlier search.
        Internet_Search.Dispose()
        Dim Char_Nam, SeverName As String
        Char_Nam = ""
        SeverName = ""
        If Char_Name.Text.EndsWith(".") Then
            SeverName = Quote + "XE 서버" + Quote
            Char_Nam = Char_Name.Text.Remove(Char_Name.Text.Length - 1, 1)
            Internet_Search.SeverBo = 2
            GoTo Hers 'xe 서버
        End If
        If Char_Name.Text.EndsWith(",") Then
            SeverName = Quote + "테스트 서버" + Quote
            Char_Nam = Char_Name.Text.Remove(Char_Name.Text.Length - 1, 1)
            Internet_Search.SeverBo = 3
            GoTo Hers ' 테스트 서버
        End If
        SeverName = Quote + "프리미어 서버" + Quote
        Char_Nam = Char_Name.Text
        Internet_Search.SeverBo = 1
Hers:
        Char_Name.Focus()
        ' Chars_Name gets the escaped name while the window title uses the raw name.
        Internet_Search.Chars_Name = EscapeName(Char_Nam)
        Internet_Search.Text = SeverName & "에서 캐릭터 " & Quote & Char_Nam & Quote & "을(를) 검색한 결과입니다."
        Internet_Search.Show()

    End Sub


    ''' <summary>
    ''' Keeps a character only when its code has exactly two hex digits, from 0x10 to 0xFF. Every
    ''' other code gets "%u" plus unpadded uppercase hex, so U+0100 becomes %u100 and U+0009 becomes
    ''' %u9.
    ''' </summary>
    Private Function EscapeChar(ByVal Letter As String) As String
        Dim Code As String
        Code = Microsoft.VisualBasic.Hex(Microsoft.VisualBasic.AscW(Letter))
        If Code.Length = 2 Then
            Return Letter
        Else
            Return "%u" & Code 'Utf-16 영 ac00, 한 d55c, 완 c644
        End If
    End Function

    ''' <summary>
    ''' Walks the string one character at a time through the Roll label and joins each EscapeChar
    ''' result. An empty name returns an empty string; with no As clause the result is typed Object.
    ''' </summary>
    Private Function EscapeName(ByVal NameText As String)
        Dim Index As Integer
        Index = 0
        EscapeName = ""
Roll: If Index > NameText.Length - 1 Then Exit Function
        EscapeName = EscapeName & EscapeChar(NameText(Index))
        Index = Index + 1
        GoTo Roll
    End Function

#End Region

    ''' <summary>
    ''' Like closing the form, this ends the whole application with End.
    ''' </summary>
    Private Sub Close_F_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_F.Click
        End
    End Sub

End Class

End Namespace
