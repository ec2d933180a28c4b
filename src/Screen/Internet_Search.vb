Namespace Screen
Public Class Internet_Search
    ''' <summary>
    ''' Set by Form1 before Show: 1 premier, 2 XE, 3 test server.
    ''' </summary>
    Public SeverBo As Integer
    ''' <summary>
    ''' The character name, already escaped by Form1.EscapeName.
    ''' </summary>
    Public Chars_Name As String

    Private Sub Internet_Search_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The address is the SearchAddress setting, {0} the server and {1} the escaped name.
        WebBrowser1.Navigate(String.Format(My.Settings.SearchAddress, SeverBo, Chars_Name))
    End Sub

End Class

End Namespace
