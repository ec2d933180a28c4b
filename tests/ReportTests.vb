Imports ScreenView

''' <summary>
''' Reads SCREEN.OUT, a report made for these tests, which the build puts at Models\SCREEN.OUT beside
''' the program.
''' </summary>
Public Class ReportTests
    Private Shared Function ReadAll() As StrPrintOut
        Dim report As New StrPrintOut
        report.AutoMatedShowResult()
        report.DiscreteShowResult()
        report.MaxValuesShowResult()
        report.ComplexShowResult()
        Return report
    End Function

    <Fact>
    Public Sub EachReaderFillsItsTable()
        Dim report = ReadAll()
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
    Public Sub SummaryGivesEachProcedureAndTheLargestConcentration()
        Dim report = ReadAll()
        Assert.Equal({"SIMPLE TERRAIN", "BLDG. CAVITY-1", "BLDG. CAVITY-2"}, report.PrintOutResultMax.Select(Function(r) r.StrName))
        Assert.Equal({1.2345, 4.321, 0.09987}, report.PrintOutResultMax.Select(Function(r) r.MaxConc))
        Assert.Equal({567.0, 80.0, 150.0}, report.PrintOutResultMax.Select(Function(r) r.MaxDist))
        Assert.Equal({"0.", "--", "--"}, report.PrintOutResultMax.Select(Function(r) r.MaxHight))
        Assert.Equal(4.321, report.PrintOutMaxConc)
        Assert.Equal(80.0, report.PrintOutMaxDistance)
    End Sub

    <Fact>
    Public Sub NoReportLeavesTheFlagsFalse()
        Dim report = Path.Combine(My.Application.Info.DirectoryPath, "Models", "SCREEN.OUT")
        File.Move(report, report & ".away")
        Try
            Dim result = ReadAll()
            Assert.False(result.Presult1 Or result.Presult2 Or result.Presult3 Or result.Presult4)
        Finally
            File.Move(report & ".away", report)
        End Try
    End Sub
End Class
