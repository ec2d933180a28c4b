' Reads the result tables out of the SCREEN.OUT report in the application's Models folder, and
' holds the inputs and save state around it. The four StrPrintOut readers share one pattern. Each
' scans the whole report for its own exact header line, counts a fixed number of following lines
' to reach the first data row, and turns rows into result objects. A short or terminating line
' ends the table, and each reader sets its matching Presult flag once it stores a row. Volume
' turns a volume source's five inputs into newline-separated invariant-culture text, converting
' the emission rate to g/s when needed. NewCreatProject only carries the project's saved flag,
' save name and a program number.
Namespace ScreenView

<Serializable()> Public Class StrPrintOut
    ''' <summary>
    ''' Each reader resizes its array with ReDim Preserve to the current row index. So after a call
    ''' that stores rows, the array holds exactly the rows of that call, even if it was longer
    ''' before. A call that finds no rows leaves the array with its earlier contents.
    ''' </summary>
    Private m_PrintOutResultAuto() As PrintResultAutoDist
    Private m_PrintOutResultDicrete() As PrintResultDiscrete
    Private m_PrintOutResultMax() As PrintResultMax
    ''' <summary>
    ''' Only MaxValuesShowResult writes these two fields. It resets both to 0 first, so they
    ''' describe the last report read, not a running maximum across calls.
    ''' </summary>
    Private m_PrintOutMaxConc As Double
    Private m_PrintOutMaxDistance As Double
    ''' <summary>
    ''' The report gives concentrations in UG/M**3. Every concentration read is divided by this and
    ''' rounded to 7 decimals, e.g. 1234.5 becomes 1.2345.
    ''' </summary>
    Const MicrogramsPerMilligram As Double = 1000
    Private m_Presult1 As Boolean = False
    Private m_Presult2 As Boolean = False
    Private m_Presult3 As Boolean = False
    Private m_PrintOutResultComplex() As PrintResultComplex
    Private m_Presult4 As Boolean = False
    ''' <summary>
    ''' The readers test for existence with a path built the same way as this field, so the check
    ''' and the FileOpen refer to the same report file.
    ''' </summary>
    Dim filename As String = My.Application.Info.DirectoryPath + "\Models\SCREEN.OUT"
    '输出SCREEN模型自动测算结果
    Public Property PrintOutResultAuto() As PrintResultAutoDist()
        Get
            Return Me.m_PrintOutResultAuto
        End Get
        Set(ByVal Value As PrintResultAutoDist())
            Me.m_PrintOutResultAuto = Value
        End Set
    End Property
    '输出SCREEN模型离散测算
    Public Property PrintOutResultDicrete() As PrintResultDiscrete()
        Get
            Return Me.m_PrintOutResultDicrete
        End Get
        Set(ByVal Value As PrintResultDiscrete())
            Me.m_PrintOutResultDicrete = Value
        End Set
    End Property
    '输出SCREEN模型最大浓度测算结果
    Public Property PrintOutResultMax() As PrintResultMax()
        Get
            Return Me.m_PrintOutResultMax
        End Get
        Set(ByVal Value As PrintResultMax())
            Me.m_PrintOutResultMax = Value
        End Set
    End Property
    '输出最大占标率
    Public Property PrintOutMaxConc() As Double
        Get
            Return Me.m_PrintOutMaxConc
        End Get
        Set(ByVal Value As Double)
            Me.m_PrintOutMaxConc = Value
        End Set
    End Property
    '输出最大占标率距离
    Public Property PrintOutMaxDistance() As Double
        Get
            Return Me.m_PrintOutMaxDistance
        End Get
        Set(ByVal Value As Double)
            Me.m_PrintOutMaxDistance = Value
        End Set
    End Property
    '输出SCREEN模型自动测算结果标志
    Public Property Presult1() As Boolean
        Get
            Return Me.m_Presult1
        End Get
        Set(ByVal Value As Boolean)
            Me.m_Presult1 = Value
        End Set
    End Property
    '输出SCREEN模型离散测算标志
    Public Property Presult2() As Boolean
        Get
            Return Me.m_Presult2
        End Get
        Set(ByVal Value As Boolean)
            Me.m_Presult2 = Value
        End Set
    End Property
    '输出SCREEN模型最大浓度测算标志
    Public Property Presult3() As Boolean
        Get
            Return Me.m_Presult3
        End Get
        Set(ByVal Value As Boolean)
            Me.m_Presult3 = Value
        End Set
    End Property
    '输出SCREEN模型复杂地形结果
    Public Property PrintOutResultComplex() As PrintResultComplex()
        Get
            Return Me.m_PrintOutResultComplex
        End Get
        Set(ByVal Value As PrintResultComplex())
            Me.m_PrintOutResultComplex = Value
        End Set
    End Property
    '输出SCREEN模型复杂地形结果标志
    Public Property Presult4() As Boolean
        Get
            Return Me.m_Presult4
        End Get
        Set(ByVal Value As Boolean)
            Me.m_Presult4 = Value
        End Set
    End Property

    ''' <summary>
    ''' Scans every line of the report. The eighth line after the automated-distances header is the
    ''' first one read as data, and each following line longer than two characters adds a
    ''' PrintResultAutoDist. The value StringHandle.GetString returns for position 1 becomes the
    ''' distance, and position 2 becomes the concentration.
    ''' </summary>
    Sub AutoMatedShowResult()

        Dim ReportLine As String
        Dim CompareValue As Boolean
        Dim InTable As Boolean

        Dim resultString As String = " *** SCREEN AUTOMATED DISTANCES ***"
        Dim m As Integer = 0

        Dim Free As Integer

        CompareValue = False
        InTable = False
        m = 0 'm 用于输出数值
        Free = 0 'defines the counter
        If My.Computer.FileSystem.FileExists( _
         My.Application.Info.DirectoryPath + "\Models\SCREEN.OUT") Then
            'Open the file For input.
            FileOpen(1, filename, OpenMode.Input)
            Try
                While (Not EOF(1))
                    ReportLine = LineInput(1)
                    ' The comparison is exact, leading space included. A header with different
                    ' spacing is never found, and then nothing is stored and Presult1 stays as it
                    ' was.
                    If ReportLine = resultString Then
                        CompareValue = True
                    Else
                        ' Free counts lines since the header and keeps growing through the data rows,
                        ' but InTable stays set until a short line clears it.
                        If CompareValue = True Then Free = Free + 1
                        If Free = 8 Then
                            InTable = True
                        End If

                        If InTable = True Then
                            ' Any line of zero to two characters, such as a blank line, ends the
                            ' table.
                            If ReportLine.Length > 2 Then
                                ReDim Preserve Me.m_PrintOutResultAuto(m)
                                Me.m_PrintOutResultAuto(m) = New PrintResultAutoDist
                                Me.m_PrintOutResultAuto(m).AutoConc = Convert.ToDouble(StringHandle.GetString(ReportLine, 2), CultureInfo.InvariantCulture)
                                Me.m_PrintOutResultAuto(m).AutoConc = Math.Round(Me.m_PrintOutResultAuto(m).AutoConc / MicrogramsPerMilligram, 7)

                                Me.m_PrintOutResultAuto(m).AutoDist = Convert.ToDouble(StringHandle.GetString(ReportLine, 1), CultureInfo.InvariantCulture)
                                m = m + 1
                                Presult1 = True
                            Else
                                InTable = False
                                ' Clearing the state lets a later copy of the same header start a
                                ' new table. Because m is not reset, those rows are appended after
                                ' the earlier ones in the same array.
                                CompareValue = False
                                Free = 0
                            End If
                        End If
                    End If
                End While
            Finally
                FileClose(1)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Works exactly like AutoMatedShowResult, but starts from the discrete-distances header and
    ''' fills PrintOutResultDicrete and Presult2. Position 1 is again the distance and position 2
    ''' the concentration, with the same skip of seven lines after the header.
    ''' </summary>
    Sub DiscreteShowResult()
        Dim ReportLine As String
        Dim CompareValue As Boolean
        Dim InTable As Boolean

        Dim resultString As String = " *** SCREEN DISCRETE DISTANCES ***"
        Dim m As Integer = 0

        Dim Free As Integer

        CompareValue = False
        InTable = False
        m = 0 'm 用于输出数值
        Free = 0 'defines the counter
        If My.Computer.FileSystem.FileExists( _
         My.Application.Info.DirectoryPath + "\Models\SCREEN.OUT") Then
            'Open the file For input.
            FileOpen(1, filename, OpenMode.Input)
            Try
                While (Not EOF(1))
                    ReportLine = LineInput(1)
                    If ReportLine = resultString Then
                        CompareValue = True
                    Else
                        If CompareValue = True Then Free = Free + 1
                        ' Example: header, then seven lines that are skipped, then the eighth line
                        ' sets InTable and is itself parsed as the first row.
                        If Free = 8 Then
                            InTable = True
                        End If

                        If InTable = True Then
                            If ReportLine.Length > 2 Then
                                ReDim Preserve Me.m_PrintOutResultDicrete(m)
                                Me.m_PrintOutResultDicrete(m) = New PrintResultDiscrete
                                Me.m_PrintOutResultDicrete(m).DiscreteConc = Convert.ToDouble(StringHandle.GetString(ReportLine, 2), CultureInfo.InvariantCulture)
                                Me.m_PrintOutResultDicrete(m).DiscreteConc = Math.Round(Me.m_PrintOutResultDicrete(m).DiscreteConc / MicrogramsPerMilligram, 7)

                                Me.m_PrintOutResultDicrete(m).Discretedist = Convert.ToDouble(StringHandle.GetString(ReportLine, 1), CultureInfo.InvariantCulture)
                                m = m + 1
                                Presult2 = True
                            Else
                                InTable = False
                                CompareValue = False
                                Free = 0
                            End If
                        End If
                    End If
                End While
            Finally
                FileClose(1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the summary table. Each row yields a name made of the leading tokens that start with a
    ''' capital letter, then concentration, distance and height tokens. The method also keeps the
    ''' largest concentration seen and its distance in PrintOutMaxConc and PrintOutMaxDistance.
    ''' </summary>
    Sub MaxValuesShowResult()
        Dim ReportLine As String
        Dim ProcedureName As String
        Dim i As Integer
        Dim CompareValue As Boolean
        Dim InTable As Boolean

        Dim resultString As String = "      *** SUMMARY OF SCREEN MODEL RESULTS ***"
        Dim m As Integer = 0

        Dim Free As Integer
        Dim NoStandResult As String = " ***************************************************"
        Dim Datasize As Integer = 0
        Dim ConcIndex As Integer = 0

        CompareValue = False
        InTable = False
        m = 0 'm 用于输出数值,显示最大浓度
        Free = 0 'defines the counter
        ' Starting from 0 means the maximum only moves on a positive concentration. If no row is
        ' read, both stay 0.
        Me.m_PrintOutMaxConc = 0
        Me.m_PrintOutMaxDistance = 0

        If My.Computer.FileSystem.FileExists( _
         My.Application.Info.DirectoryPath + "\Models\SCREEN.OUT") Then
            'Open the file For input.
            FileOpen(1, filename, OpenMode.Input)
            Try
                While (Not EOF(1))
                    ReportLine = LineInput(1)
                    ProcedureName = ""
                    If ReportLine = resultString Then
                        CompareValue = True
                    Else
                        If CompareValue = True Then Free = Free + 1
                        ' Six lines after the header reaches the first row. Datasize is taken only
                        ' from that row and is never updated, so its token count bounds the name
                        ' scan on every later row too.
                        If Free = 6 Then    '这里考虑的顺序问题
                            InTable = True
                            Datasize = StringHandle.GetStringNumber(ReportLine)
                        End If

                        If InTable = True Then
                            ' Here a line of three characters or fewer ends the table, one more
                            ' than in the distance readers. The asterisk rule line below ends it
                            ' as well.
                            If ReportLine.Length > 3 Then

                                If ReportLine <> NoStandResult Then
                                    ReDim Preserve Me.m_PrintOutResultMax(m)
                                    Me.m_PrintOutResultMax(m) = New PrintResultMax
                                    ' Tokens are taken in order while their first character lies
                                    ' between "A" and "Z". Example: tokens "SIMPLE", "TERRAIN",
                                    ' "1234.5", "300", "0" give the name "SIMPLE TERRAIN",
                                    ' ConcIndex 3, concentration 1.2345, distance 300 and height
                                    ' "0".
                                    For i = 1 To Datasize
                                        If StringHandle.GetString(ReportLine, i).Substring(0, 1) >= "A" And StringHandle.GetString(ReportLine, i).Substring(0, 1) <= "Z" Then
                                            ProcedureName = ProcedureName + StringHandle.GetString(ReportLine, i) + " "
                                        Else
                                            ConcIndex = i
                                            Exit For
                                        End If
                                    Next
                                    Me.m_PrintOutResultMax(m).StrName = ProcedureName.Trim
                                    Me.m_PrintOutResultMax(m).MaxConc = Convert.ToDouble(StringHandle.GetString(ReportLine, ConcIndex), CultureInfo.InvariantCulture)
                                    Me.m_PrintOutResultMax(m).MaxConc = Math.Round(Me.m_PrintOutResultMax(m).MaxConc / MicrogramsPerMilligram, 7)
                                    Me.m_PrintOutResultMax(m).MaxDist = Convert.ToDouble(StringHandle.GetString(ReportLine, ConcIndex + 1), CultureInfo.InvariantCulture)
                                    ' The height is stored as the raw token text and is not
                                    ' converted to a number.
                                    Me.m_PrintOutResultMax(m).MaxHight = StringHandle.GetString(ReportLine, ConcIndex + 2)

                                    ' Strict less-than means that when two rows tie, the first of
                                    ' them supplies PrintOutMaxDistance.
                                    If Me.m_PrintOutMaxConc < Me.m_PrintOutResultMax(m).MaxConc Then
                                        Me.m_PrintOutMaxConc = Me.m_PrintOutResultMax(m).MaxConc
                                        Me.m_PrintOutMaxDistance = Me.m_PrintOutResultMax(m).MaxDist
                                    End If
                                    ' The line after every stored row is read and discarded, so
                                    ' data rows are expected on every other line. The discarded
                                    ' line is not counted in Free.
                                    If Not EOF(1) Then
                                        LineInput(1)
                                    End If
                                    m = m + 1
                                    Presult3 = True
                                Else
                                    InTable = False
                                    CompareValue = False
                                    Free = 0
                                End If
                            Else
                                InTable = False
                                CompareValue = False
                                Free = 0
                            End If
                        End If
                    End If
                End While
            Finally
                FileClose(1)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Reads the complex-terrain table under the valley and simple-terrain 24-hour header. It
    ''' stores the value at position 2 as the distance and position 3 as the concentration, after
    ''' dividing by 1000. Position 1 is only used to decide whether the table has ended.
    ''' </summary>
    Sub ComplexShowResult()
        Dim ReportLine As String
        Dim CompareValue As Boolean
        Dim InTable As Boolean

        Dim resultString As String = "                          *VALLEY 24-HR CALCS*   **SIMPLE TERRAIN 24-HR CALCS**"
        Dim m As Integer = 0

        Dim Free As Integer

        CompareValue = False
        InTable = False
        m = 0 'm 用于输出数值
        Free = 0 'defines the counter

        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath + "\Models\SCREEN.OUT") Then
            'Open the file For input.
            FileOpen(1, filename, OpenMode.Input)
            Try
                While (Not EOF(1))
                    ReportLine = LineInput(1)
                    If ReportLine = resultString Then
                        CompareValue = True
                    Else
                        If CompareValue = True Then Free = Free + 1
                        ' Only four lines are skipped here. The fifth line after the header is the
                        ' first row parsed.
                        If Free = 5 Then
                            InTable = True
                        End If

                        If InTable = True Then
                            If ReportLine.Length > 2 Then
                                ' A row whose first token is exactly eight characters long is
                                ' treated as the end of the table rather than as data. A line of
                                ' two characters or fewer also ends it.
                                If StringHandle.GetString(ReportLine, 1).Length <> 8 Then
                                    ReDim Preserve Me.m_PrintOutResultComplex(m)
                                    Me.m_PrintOutResultComplex(m) = New PrintResultComplex

                                    Me.m_PrintOutResultComplex(m).ComplexConc = Convert.ToDouble(StringHandle.GetString(ReportLine, 3), CultureInfo.InvariantCulture)
                                    Me.m_PrintOutResultComplex(m).ComplexConc = Math.Round(Me.m_PrintOutResultComplex(m).ComplexConc / MicrogramsPerMilligram, 7)
                                    Me.m_PrintOutResultComplex(m).ComplexDist = Convert.ToDouble(StringHandle.GetString(ReportLine, 2), CultureInfo.InvariantCulture)
                                    m = m + 1
                                    Presult4 = True
                                Else
                                    InTable = False
                                    CompareValue = False
                                    Free = 0
                                End If
                            Else
                                InTable = False
                                CompareValue = False
                                Free = 0
                            End If
                        End If
                    End If
                End While
            Finally
                FileClose(1)
            End Try
        End If
    End Sub
End Class

<Serializable()> Public Class Volume
    '排放率
    Private m_EmissRate As Double = 20
    '排气筒高度
    Private m_SReleHigh As Double = 100
    '初始横向尺寸
    Private m_IniLatDime As Double = 20
    '初始垂直尺寸
    Private m_IniVerDime As Double = 20
    '受体高度
    Private m_RecepHigh As Double = 0
    '单位选择 0 排放速率 单位 g/s  1 排放速率 单位 kg/h
    Private m_ComboxUnitOption As Integer = 0

    ''' <summary>
    ''' Only the value 1 selects kg/h in VolumeInput. Any other value, including out-of-range ones,
    ''' is treated as g/s.
    ''' </summary>
    Public Property ComboxUnitOption() As Integer
        Get
            Return Me.m_ComboxUnitOption
        End Get
        Set(ByVal Value As Integer)
            Me.m_ComboxUnitOption = Value
        End Set
    End Property

    Public Property EmissRate() As Double
        Get
            Return Me.m_EmissRate
        End Get
        Set(ByVal Value As Double)
            Me.m_EmissRate = Value
        End Set
    End Property

    Public Property SReleHigh() As Double
        Get
            Return Me.m_SReleHigh
        End Get
        Set(ByVal Value As Double)
            Me.m_SReleHigh = Value
        End Set
    End Property

    Public Property IniLatDime() As Double
        Get
            Return Me.m_IniLatDime
        End Get
        Set(ByVal Value As Double)
            Me.m_IniLatDime = Value
        End Set
    End Property

    Public Property IniVerDime() As Double
        Get
            Return Me.m_IniVerDime
        End Get
        Set(ByVal Value As Double)
            Me.m_IniVerDime = Value
        End Set
    End Property

    Public Property RecepHigh() As Double
        Get
            Return Me.m_RecepHigh
        End Get
        Set(ByVal Value As Double)
            Me.m_RecepHigh = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns five lines, each ending in vbNewLine, in this order: emission rate, release height,
    ''' initial lateral size, initial vertical size, receptor height. Invariant culture keeps "." as
    ''' the decimal separator whatever the machine locale. In kg/h mode the rate is divided by 3.6
    ''' to give g/s, so 36 kg/h is written as 10.
    ''' </summary>
    Function VolumeInput()
        Dim VolumeText As String = ""
        If ComboxUnitOption = 1 Then
            VolumeText = (EmissRate / 3.6).ToString(CultureInfo.InvariantCulture) & vbNewLine & SReleHigh.ToString(CultureInfo.InvariantCulture) & vbNewLine & IniLatDime.ToString(CultureInfo.InvariantCulture) & vbNewLine & IniVerDime.ToString(CultureInfo.InvariantCulture) & vbNewLine & RecepHigh.ToString(CultureInfo.InvariantCulture) & vbNewLine
        Else
            ' In g/s mode the rate is written unchanged. With the defaults the text is 20, 100,
            ' 20, 20 and 0, one per line.
            VolumeText = EmissRate.ToString(CultureInfo.InvariantCulture) & vbNewLine & SReleHigh.ToString(CultureInfo.InvariantCulture) & vbNewLine & IniLatDime.ToString(CultureInfo.InvariantCulture) & vbNewLine & IniVerDime.ToString(CultureInfo.InvariantCulture) & vbNewLine & RecepHigh.ToString(CultureInfo.InvariantCulture) & vbNewLine
        End If
        Return VolumeText
    End Function

End Class

''' <summary>
''' Plain state holder with no logic. Nothing shown here sets IsSaved or changes SaveName from its
''' default.
''' </summary>
<Serializable()> Public Class NewCreatProject
    '创建一个阶段变量
    Private m_StageStep As Integer = 1
    '创建一个保存标志符
    Private m_IsSaved As Boolean = False
    Private m_SaveName As String = "未命名"
    Private m_ScreenProgram As Integer = 0
    Public Property IsSaved() As Boolean
        Get
            Return Me.m_IsSaved
        End Get
        Set(ByVal Value As Boolean)
            Me.m_IsSaved = Value
        End Set
    End Property

    Public Property SaveName() As String
        Get
            Return Me.m_SaveName
        End Get
        Set(ByVal Value As String)
            Me.m_SaveName = Value
        End Set
    End Property

    Public Property ScreenProgram() As Integer
        Get
            Return Me.m_ScreenProgram
        End Get
        Set(ByVal Value As Integer)
            Me.m_ScreenProgram = Value
        End Set
    End Property

End Class
End Namespace
