' Parses space-separated words: GetStringNumber counts them and GetString returns the one at a
' 1-based position, so callers can loop from 1 to the count. Both pad the input with spaces so the
' edge words are bounded like the rest; only the space character separates words.
Namespace ScreenView
Public Module StringHandle
    Public Function GetStringNumber(ByVal str As String) As Integer
        str = " " + str + " "
        GetStringNumber = 0

        Dim LastStartIndex As Integer = 0
        Dim StartIndex As Integer = 0

        If str IsNot Nothing AndAlso str.Length > 2 Then
            While StartIndex >= 0
                LastStartIndex = StartIndex
                StartIndex = str.IndexOf(" ", LastStartIndex + 1)

                ' A gap above one between consecutive spaces means a word lies between them, so "
                ' a  bc " counts 2.
                If StartIndex - LastStartIndex > 1 Then
                    GetStringNumber += 1
                End If
            End While
        End If
    End Function
    Public Function GetString(ByVal str As String, ByVal index As Integer) As String
        str = "  " + str + "  "
        Try
            Dim ExportNumber As Integer = 0
            Dim StartIndex As Integer = 0
            Dim EndIndex As Integer = 0
            Dim CurrentString As String = ""

            For i As Integer = 0 To str.Length - 1
                If str.Substring(i, 1) <> " " Then
                    StartIndex = i
                    ' The trailing padding guarantees a space is found after the last word. An
                    ' index of zero or past the count ends the loop and returns Nothing.
                    EndIndex = str.IndexOf(" ", StartIndex)
                    CurrentString = str.Substring(StartIndex, EndIndex - StartIndex)
                    i = EndIndex
                    ExportNumber += 1
                    If ExportNumber = index Then
                        Return CurrentString
                    End If
                End If
            Next
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Module
End Namespace
