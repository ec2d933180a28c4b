Imports ScreenView

''' <summary>
''' Builds the SCREEN input text for a point source, then reads the sample report Models\SCREEN.OUT
''' beside this program.
''' </summary>
Module Program
    Sub Main()
        Dim screen As New ScreenContorl With {.Title = "Stack 1", .SouceType = "P"}
        screen.PointC.EmissRate = 36
        screen.PointC.ComboxUnitOption = 1
        Console.WriteLine(screen.StrInput1())
        Console.WriteLine()

        Dim report As New StrPrintOut
        report.MaxValuesShowResult()
        Console.WriteLine("Largest concentration: {0} mg/m3 at {1} m", report.PrintOutMaxConc, report.PrintOutMaxDistance)
    End Sub
End Module
