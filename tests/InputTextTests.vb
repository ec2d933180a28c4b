Imports ScreenView

Public Class InputTextTests
    ''' <summary>
    ''' The split uses StringSplitOptions.None, so text that ends with CRLF yields a final empty
    ''' element. Expected arrays that end with "" therefore assert a closing line break, and those
    ''' without it assert that there is none.
    ''' </summary>
    Private Shared Sub AssertLines(ByVal text As String, ByVal ParamArray expected As String())
        Assert.Equal(expected, text.Split({vbCrLf}, StringSplitOptions.None))
    End Sub

    <Fact>
    Public Sub PointSourceInputText()
        ' A new ScreenContorl writes defaults only: one answer per line, in the order the model
        ' asks its questions.
        AssertLines(New ScreenContorl().StrInput1(),
            "Example", "P", "20", "100", "2", "20", "373", "293", "0", "U", "N", "N", "N", "1", "Y", "10 25000", "N", "N")
    End Sub

    <Fact>
    Public Sub NumbersKeepADecimalPointUnderACommaCulture()
        Dim screen As New ScreenContorl
        screen.PointC.StaInDiam = 2.5
        With screen.PubOptionC
            .MeteOption = 3
            .WindSpeed = 4.5
            .MinDistance = 10.5
        End With
        ' In de-DE the decimal separator is a comma, so 2.5, 4.5 and 10.5 must still be written
        ' with a point. MeteOption 3 adds the lines "3", "1" and "4.5" where the default writes
        ' only "1".
        WithCulture("de-DE", Sub() AssertLines(screen.StrInput1(),
            "Example", "P", "20", "100", "2.5", "20", "373", "293", "0", "U", "N", "N", "N", "3", "1", "4.5", "Y", "10.5 25000", "N", "N"))
    End Sub

    <Theory>
    <InlineData(1, 1, "10", "20")>
    <InlineData(2, 0, "36", "VM=20")>
    Public Sub PointRateAndExitFollowTheUnitAndInputChoice(ByVal check As Integer, ByVal unit As Integer, ByVal rate As String, ByVal gasExit As String)
        ' With check 1 and unit 1, a rate of 36 becomes 36 / 3.6 = "10", and the exit line is the
        ' bare "20". With check 2 and unit 0, the rate stays "36", and the exit line gains the
        ' "VM=" prefix.
        Dim screen As New ScreenContorl With {.ComboxCheck = check}
        screen.PointC.ComboxUnitOption = unit
        screen.PointC.EmissRate = 36
        AssertLines(screen.StrInput1(),
            "Example", "P", rate, "100", "2", gasExit, "373", "293", "0", "U", "N", "N", "N", "1", "Y", "10 25000", "N", "N")
    End Sub

    <Fact>
    Public Sub FlareUnitOption1DividesTheRateBy3Point6()
        ' Unit option 1 gives 36 / 3.6 = 10. A flare writes four lines in place of the point
        ' source's seven.
        Dim screen As New ScreenContorl With {.SouceType = "F"}
        screen.FlareC.ComboxUnitOption = 1
        screen.FlareC.EmissRate = 36
        AssertLines(screen.StrInput1(),
            "Example", "F", "10", "100", "4300", "0", "U", "N", "N", "N", "1", "Y", "10 25000", "N", "N")
    End Sub

    <Theory>
    <InlineData(1, 20000)>
    <InlineData(2, 72000)>
    Public Sub AreaSpreadsTheRateOverTheRectangleAndAsksTheWindSearch(ByVal unit As Integer, ByVal rate As Double)
        Dim screen As New ScreenContorl With {.SouceType = "A"}
        screen.AreaC.ComboxUnitOption = unit
        ' Both cases give "1". With unit 1, 20000 is divided by the 200 × 100 = 20000 area. With
        ' unit 2, 72000 / 3.6 = 20000 is divided by that same area.
        screen.AreaC.EmissRate = rate
        screen.AreaC.WindRelat = 45
        ' BuilDown "Y" adds no downwash lines for an area source. The wind-direction value 45
        ' appears after the single "N".
        screen.PubOptionC.BuilDown = "Y"
        AssertLines(screen.StrInput1(),
            "Example", "A", "1", "5", "200", "100", "0", "U", "N", "45", "1", "Y", "10 25000", "N", "N")
    End Sub

    <Fact>
    Public Sub VolumeInputTextEndsWithALineBreak()
        ' Unlike the point source text, the volume source text ends with a line break.
        AssertLines(New ScreenContorl With {.SouceType = "V"}.StrInput1(),
            "Example", "V", "20", "100", "20", "20", "0", "U", "N", "1", "Y", "10 25000", "N", "N", "")
    End Sub

    <Fact>
    Public Sub ComplexTerrainWritesItsRowsAndNoDownwash()
        Dim screen As New ScreenContorl
        screen.PubOptionC.ComTerrain = "Y"
        screen.PubOptionC.YNterrain = "Y"
        screen.PubOptionC.BuilDown = "Y"
        screen.PubOptionC.Algorithm = "Y"
        ' With complex terrain on, the three terrain rows are written, no downwash answers appear
        ' even though BuilDown is "Y", and the text ends with a line break.
        AssertLines(screen.StrInput1(),
            "Example", "P", "20", "100", "2", "20", "373", "293", "0", "U", "N", "Y", "200 80", "300 90", "0.0 0.0", "N", "N", "")
        ' Outside complex terrain the rows end with the terrain flag again.
        screen.PubOptionC.ComTerrain = "N"
        ' The final "Y" is the YNterrain value.
        Assert.Equal("200 80" & vbCrLf & "300 90" & vbCrLf & "0.0 0.0" & vbCrLf & "Y" & vbCrLf, screen.PubOptionC.StrCompleTerrain())
    End Sub

    <Fact>
    Public Sub DownwashFumigationAndTitleFlagsAnswerInOrder()
        Dim screen As New ScreenContorl
        With screen.PubOptionC
            .BuilDown = "Y"
            .Algorithm = "Y"
            .Mixheigh = "Y"
            .AmemhighCheck = "N"
            .Anemheigh = 10
            .FumEnble = 1
            .FumCalcu = "Y"
            .Shoreline = "Y"
        End With
        ' With these options the source line gains the tokens "N 10 SS", and the "Y" for downwash
        ' is followed by three values. The fumigation answers come last, after the distance lines.
        AssertLines(screen.StrInput1(),
            "Example", "P N 10 SS", "20", "100", "2", "20", "373", "293", "0", "U", "Y", "9", "2", "5", "N", "N", "1", "Y", "10 25000", "N",
            "Y", "656", "32", "Y", "Y", "120", "N")
    End Sub

    <Theory>
    <InlineData(1, "1")>
    <InlineData(2, "2|4")>
    <InlineData(3, "3|4|5")>
    Public Sub MeteorologyAsksStabilityAndWindByOption(ByVal meteOption As Integer, ByVal expected As String)
        Dim options As New PubOption With {.MeteOption = meteOption, .StabClass = 4, .WindSpeed = 5}
        ' Adding "|" before the split gives a final empty element, which asserts that each block
        ' ends with a line break. Options 2 and 3 add the stability class and then the wind speed.
        AssertLines(options.StrMeteorology(), (expected & "|").Split("|"c))
    End Sub

    <Theory>
    <InlineData("Y", "N", "Y|10 25000")>
    <InlineData("Y", "Y", "Y|70|20 30|Y|80|30 40|N")>
    <InlineData("N", "N", "N")>
    Public Sub AutomatedDistancesFollowSimpleTerrain(ByVal auto As String, ByVal simple As String, ByVal expected As String)
        ' With simple terrain on, two terrain blocks are written, each as Y, height and range, and
        ' an "N" closes the list. With AutoDistance "N", only that answer is written.
        Dim options As New PubOption With {.AutoDistance = auto, .SimpleTerrain = simple}
        AssertLines(options.StrAutomatedDistances(), (expected & "|").Split("|"c))
    End Sub

    <Theory>
    <InlineData("N", "N", "N")>
    <InlineData("Y", "N", "Y|50|100|0.0")>
    <InlineData("Y", "Y", "Y|80|50|0.0|Y|90|100|0.0|N")>
    Public Sub DiscreteDistancesFollowSimpleTerrain(ByVal discrete As String, ByVal simple As String, ByVal expected As String)
        ' The discrete distances follow the same pattern as the automated ones: each terrain block
        ' is Y, height, distance and "0.0", and an "N" ends the list when simple terrain is on.
        Dim options As New PubOption With {.DiscrDistance = discrete, .SimpleTerrain = simple}
        AssertLines(options.StrDiscrDistance(), (expected & "|").Split("|"c))
    End Sub

    <Theory>
    <InlineData(0, "Y", "Y", "")>
    <InlineData(1, "N", "Y", "N|")>
    <InlineData(1, "Y", "N", "Y|N|")>
    Public Sub FumigationAsksEachAnswerOnlyAfterAYes(ByVal enable As Integer, ByVal calculate As String, ByVal shoreline As String, ByVal expected As String)
        Dim options As New PubOption With {.FumEnble = enable, .FumCalcu = calculate, .Shoreline = shoreline}
        ' A FumEnble of 0 writes nothing, even with both answers "Y". After a "N" nothing further
        ' is asked. This compares whole strings, because the empty result cannot pass through
        ' AssertLines.
        Assert.Equal(expected.Replace("|", vbCrLf), options.StFumCalcu())
    End Sub
End Class
