Imports ScreenView

''' <summary>
''' Reads SCREEN.OUT, a report made for these tests, which the build puts at Models\SCREEN.OUT beside
''' the program.
''' </summary>
Public Class ReportTests
    ''' <summary>
    ''' The four readers all parse the same report, and each fills its own table and sets its own
    ''' flag, Presult1 to Presult4.
    ''' </summary>
    Private Shared Function ReadAll() As StrPrintOut
        Dim report As New StrPrintOut
        report.AutoMatedShowResult()
        report.DiscreteShowResult()
        report.MaxValuesShowResult()
        report.ComplexShowResult()
        Return report
    End Function

    ''' <summary>
    ''' Puts the text in place of the report while the action runs; Nothing leaves no report.
    ''' </summary>
    Private Shared Sub WithReport(ByVal text As String, ByVal action As Action)
        ' The real report must already exist, because it is moved aside before the replacement is
        ' written.
        Dim report = Path.Combine(My.Application.Info.DirectoryPath, "Models", "SCREEN.OUT")
        File.Move(report, report & ".away")
        Try
            If text IsNot Nothing Then File.WriteAllText(report, text)
            action()
        Finally
            ' File.Delete does not throw for a missing file, which covers the Nothing case. The
            ' delete has to come first, because File.Move fails when the destination already
            ' exists.
            File.Delete(report)
            File.Move(report & ".away", report)
        End Try
    End Sub

    <Fact>
    Public Sub EachReaderFillsItsTable()
        Dim report = ReadAll()
        ' And does not short-circuit, so all four flags must be True.
        Assert.True(report.Presult1 And report.Presult2 And report.Presult3 And report.Presult4)
        Assert.Equal({10.0, 100.0}, report.PrintOutResultAuto.Select(Function(r) r.AutoDist))
        Assert.Equal({1.234, 0.05678}, report.PrintOutResultAuto.Select(Function(r) r.AutoConc))
        Assert.Equal({50.0, 150.0}, report.PrintOutResultDicrete.Select(Function(r) r.Discretedist))
        Assert.Equal({2.0, 3.0}, report.PrintOutResultDicrete.Select(Function(r) r.DiscreteConc))
        ' The complex table stops at the row whose first field is eight characters long.
        Assert.Equal({80.0, 90.0}, report.PrintOutResultComplex.Select(Function(r) r.ComplexDist))
        Assert.Equal({0.4, 0.5}, report.PrintOutResultComplex.Select(Function(r) r.ComplexConc))
    End Sub

    <Fact>
    Public Sub ReportNumbersReadTheSameUnderACommaCulture()
        Dim report As StrPrintOut = Nothing
        ' Assigning to the outer variable inside the lambda lets the parsed results be checked
        ' after the culture is restored.
        WithCulture("de-DE", Sub() report = ReadAll())
        Assert.Equal({1.234, 0.05678}, report.PrintOutResultAuto.Select(Function(r) r.AutoConc))
        Assert.Equal({0.4, 0.5}, report.PrintOutResultComplex.Select(Function(r) r.ComplexConc))
        ' Index 2 is the second building cavity row, whose value has five decimal places.
        Assert.Equal(0.09987, report.PrintOutResultMax(2).MaxConc)
    End Sub

    <Fact>
    Public Sub SummaryGivesEachProcedureAndTheLargestConcentration()
        Dim report = ReadAll()
        ' The last row's concentration is shorter than its field's position.
        Assert.Equal({"SIMPLE TERRAIN", "BLDG. CAVITY-1", "BLDG. CAVITY-2", "INV BREAKUP FUMI"}, report.PrintOutResultMax.Select(Function(r) r.StrName))
        Assert.Equal({1.2345, 4.321, 0.09987, 0.0012}, report.PrintOutResultMax.Select(Function(r) r.MaxConc))
        Assert.Equal({567.0, 80.0, 150.0, 2000.0}, report.PrintOutResultMax.Select(Function(r) r.MaxDist))
        ' MaxHight is kept as text, so values such as "0." and "--" are returned just as printed.
        Assert.Equal({"0.", "--", "--", "--"}, report.PrintOutResultMax.Select(Function(r) r.MaxHight))
        Assert.Equal(4.321, report.PrintOutMaxConc)
        ' The largest concentration, 4.321, sits on the first cavity row, so its distance of 80 is
        ' reported, not the largest distance in the table, which is 2000.
        Assert.Equal(80.0, report.PrintOutMaxDistance)
    End Sub

    <Fact>
    Public Sub NoReportLeavesTheFlagsFalse()
        WithReport(Nothing, Sub()
                                Dim result = ReadAll()
                                ' With no report file, all four readers return without throwing
                                ' and leave their flags False.
                                Assert.False(result.Presult1 Or result.Presult2 Or result.Presult3 Or result.Presult4)
                            End Sub)
    End Sub

    <Fact>
    Public Sub SummaryWithNoRowsLeavesItsFlagFalse()
        ' The summary header and separator are present, but no data rows follow them.
        Dim summary = String.Join(vbCrLf, "      *** SUMMARY OF SCREEN MODEL RESULTS ***", "", "", " CALCULATION", "  PROCEDURE",
                                  " ----------", " ***************************************************", "")
        WithReport(summary, Sub()
                                Dim result = ReadAll()
                                Assert.False(result.Presult3)
                                ' With no rows, the table stays Nothing instead of becoming an
                                ' empty array.
                                Assert.Null(result.PrintOutResultMax)
                            End Sub)
    End Sub

    <Fact>
    Public Sub AFailedReadLeavesTheReportClosed()
        ' A concentration too wide for its column is printed as asterisks, which is no number.
        Dim auto = String.Join(vbCrLf, " *** SCREEN AUTOMATED DISTANCES ***", "", "", "", "", "", "", "", "     10.  **********    1", "")
        WithReport(auto, Sub()
                             Dim result As New StrPrintOut
                             ' The asterisks fail number parsing, and the exception leaves the
                             ' reader.
                             Assert.ThrowsAny(Of Exception)(Sub() result.AutoMatedShowResult())
                             ' Reading the same file again on the same object must not throw,
                             ' which shows the failed read released the file. Presult2 stays False
                             ' because this text has no discrete section.
                             result.DiscreteShowResult()
                             Assert.False(result.Presult2)
                         End Sub)
    End Sub
End Class
