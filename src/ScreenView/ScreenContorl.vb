' Holds the settings of one screening run (title, dispersion code, source type code, one settings
' object per source type and the shared options) and turns them into line-based input text through
' StrInput1. StrInput1 picks a layout from the source type and the complex-terrain flag. It takes
' the title block from StrTitle, point or flare parameters from StrComboxCheck, terrain lines from
' StrTerrain and area wind-search lines from StrWindSearch, and adds text made by the PubOption
' object. The result arrays, text-output fields and project objects are only stored and returned
' here.
Namespace ScreenView
''' <summary>
''' Serializing this class also walks every field, so each type held in a field must itself be
''' serializable for the object graph to be written.
''' </summary>
<System.SerializableAttribute()> _
Public Class ScreenContorl
    '输入窗体名
    Private m_Title As String = "Example"
    ''' <summary>
    ''' Written as its own line straight after the source parameters in every StrInput1 layout.
    ''' </summary>
    Private m_DispCoe As String = "U"
    '污染源类型'
    Private m_SouceType As String = "P"
    ''' <summary>
    ''' Defaults to 0.5 and is only stored and returned; no text built in this class reads it.
    ''' </summary>
    Private m_ConsistenceRate As Double = 0.5

    '点源窗体变量'
    Private m_PointC As New Point
    '面源窗体变量'
    Private m_AreaC As New Area
    '火焰'
    Private m_FlareC As New Flare
    '体源窗体变量'
    Private m_VolumeC As New Volume
    '一般选项'
    Private m_PubOptionC As New PubOption
    '输入文件预读窗体'
    Private m_StrInput As String = ""
    '输出文件预读窗体'
    Private m_StrOutput As String = ""
    'combox输入类型
    Private m_ComboxCheck As Integer = 1

    ''' <summary>
    ''' 自动搜索点输出结果
    ''' </summary>	
    ''' <remarks></remarks>
    Private m_PrintOutResultAuto() As PrintResultAutoDist

    ''' <summary>
    ''' 离散点结果
    ''' </summary>
    ''' <remarks></remarks>
    Private m_PrintOutResultDicrete() As PrintResultDiscrete

    ''' <summary>
    ''' 最高、次高浓度
    ''' </summary>	
    ''' <remarks></remarks>
    Private m_PrintOutResultMax() As PrintResultMax

    ''' <summary>
    ''' 与界面有关的输出可读的文本结果
    ''' </summary>	
    ''' <remarks></remarks>
    Private m_printout As New StrPrintOut

    ''' <summary>
    ''' 通用选项
    ''' </summary>	
    ''' <remarks></remarks>
    Private m_ProjectsOption As New ProjectOption

    ''' <summary>
    ''' 新建工程窗体
    ''' </summary>	
    ''' <remarks></remarks>
    Private m_ScreenProjectNew As New NewCreatProject


#Region "类属性"
    Public Property ConsistenceRate() As Double
        Get
            Return Me.m_ConsistenceRate
        End Get
        Set(ByVal Value As Double)
            Me.m_ConsistenceRate = Value
        End Set
    End Property
    Public Property ComboxCheck() As Integer
        Get
            Return m_ComboxCheck
        End Get
        Set(ByVal Value As Integer)
            Me.m_ComboxCheck = Value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return Me.m_Title
        End Get
        Set(ByVal Value As String)
            Me.m_Title = Value
        End Set
    End Property

    Public Property DispCoe() As String
        Get
            Return Me.m_DispCoe
        End Get
        Set(ByVal Value As String)
            Me.m_DispCoe = Value
        End Set
    End Property
    Public Property SouceType() As String
        Get
            Return Me.m_SouceType
        End Get
        Set(ByVal Value As String)
            Me.m_SouceType = Value
        End Set
    End Property
    Public Property PointC() As Point
        Get
            Return Me.m_PointC
        End Get
        Set(ByVal Value As Point)
            Me.m_PointC = Value
        End Set
    End Property

    Public Property AreaC() As Area
        Get
            Return Me.m_AreaC
        End Get
        Set(ByVal Value As Area)
            Me.m_AreaC = Value
        End Set
    End Property
    Public Property FlareC() As Flare
        Get
            Return Me.m_FlareC
        End Get
        Set(ByVal Value As Flare)
            Me.m_FlareC = Value
        End Set
    End Property
    Public Property VolumeC() As Volume
        Get
            Return Me.m_VolumeC
        End Get
        Set(ByVal Value As Volume)
            Me.m_VolumeC = Value
        End Set
    End Property
    Public Property PubOptionC() As PubOption
        Get
            Return Me.m_PubOptionC
        End Get
        Set(ByVal Value As PubOption)
            Me.m_PubOptionC = Value
        End Set
    End Property
    Public Property StrInput() As String
        Get
            Return Me.m_StrInput
        End Get
        Set(ByVal Value As String)
            Me.m_StrInput = Value
        End Set
    End Property
    Public Property StrOutput() As String
        Get
            Return Me.m_StrOutput
        End Get
        Set(ByVal Value As String)
            Me.m_StrOutput = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Builds the source-parameter block for flare and point sources, one value per line, each
    ''' ending in CRLF. Area and volume layouts in StrInput1 do not call this, and any unmatched
    ''' case returns an empty string.
    ''' </summary>
    Private Function StrComboxCheck() As String
        StrComboxCheck = ""

        If Me.SouceType = "F" Then
            StrComboxCheck = Me.FlareC.FlarePower()
        End If

        If Me.SouceType = "P" Then
            If Me.ComboxCheck = 1 Then
                ' Unit option 1 divides the emission rate by 3.6 before writing, so 36 becomes 10.
                ' Invariant culture keeps '.' as the decimal separator whatever the machine locale
                ' is.
                If Me.PointC.ComboxUnitOption = 1 Then
                    StrComboxCheck = (PointC.EmissRate / 3.6).ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.StackHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.StaInDiam.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.GasExit.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.GasTemp.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.AirTemp.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.RecepHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf

                Else
                    StrComboxCheck = PointC.EmissRate.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.StackHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.StaInDiam.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.GasExit.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.GasTemp.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.AirTemp.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.RecepHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf
                End If

            End If
            If Me.ComboxCheck = 2 Then
                If Me.PointC.ComboxUnitOption = 1 Then
                    ' Same seven values as the ComboxCheck 1 layout, except the gas exit value is
                    ' written as, for example, VM=12.5.
                    StrComboxCheck = (PointC.EmissRate / 3.6).ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.StackHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.StaInDiam.ToString(CultureInfo.InvariantCulture) & vbCrLf & "VM=" & Me.PointC.GasExit.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.GasTemp.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.AirTemp.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.RecepHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf
                Else
                    StrComboxCheck = PointC.EmissRate.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.StackHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.StaInDiam.ToString(CultureInfo.InvariantCulture) & vbCrLf & "VM=" & Me.PointC.GasExit.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.GasTemp.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.AirTemp.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.PointC.RecepHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf
                End If
            End If
        End If

    End Function

    Private Function StrTerrain() As String
        StrTerrain = ""
        ' A flag other than N or Y leaves the result empty, and the terrain line is then dropped
        ' from the default layout.
        If Me.PubOptionC.YNterrain = "N" Then
            StrTerrain = PubOptionC.SimTerrain & vbCrLf
        End If
        If Me.PubOptionC.YNterrain = "Y" Then
            StrTerrain = Me.PubOptionC.ComTerrain & vbCrLf
        End If
        If Me.PubOptionC.YNterrain = "Y" Then
            StrTerrain = Me.PubOptionC.ComSimTerrain & vbCrLf
        End If
    End Function

    ''' <summary>
    ''' Declared without a type, so it returns Object holding a String. Later matching branches
    ''' overwrite earlier ones: an area or volume source replaces the complex-terrain layout, which
    ''' in turn replaces the default.
    ''' </summary>
    Public Function StrInput1()
        StrInput1 = ""
        ' The default and area layouts end in a bare "N" with no trailing CRLF; only the volume
        ' layout ends with a line break.
        StrInput1 = Me.StrTitle() & Me.StrComboxCheck() & Me.DispCoe & vbCrLf & Me.PubOptionC.BuilDown & vbCrLf & Me.PubOptionC.BuildWash & Me.StrTerrain & PubOptionC.StrCompleTerrain & Me.PubOptionC.SimpleTerrain & vbCrLf & PubOptionC.StrMeteorology & PubOptionC.StrAutomatedDistances & Me.PubOptionC.StrDiscrDistance & Me.PubOptionC.BuilWashAlgo() & PubOptionC.StFumCalcu & "N"

        ' With complex terrain on, the layout is cut down to title, source block, dispersion code
        ' and fixed N answers around the terrain flag and complex-terrain text.
        If Me.PubOptionC.ComTerrain = "Y" Then
            StrInput1 = Me.StrTitle() & Me.StrComboxCheck() & Me.DispCoe & vbCrLf & "N" & vbCrLf & Me.PubOptionC.YNterrain & vbCrLf & PubOptionC.StrCompleTerrain & "N" & vbCrLf & "N" & vbCrLf
        End If


        If Me.SouceType = "A" Then
            ' Area sources take their parameters from AreaC, then the wind-search lines, and skip
            ' the building and terrain options.
            StrInput1 = Me.StrTitle & AreaC.AreaInput() & Me.DispCoe & vbCrLf & Me.StrWindSearch & PubOptionC.StrMeteorology() & PubOptionC.StrAutomatedDistances() & PubOptionC.StrDiscrDistance & "N"
        End If

        If Me.SouceType = "V" Then
            StrInput1 = Me.StrTitle & VolumeC.VolumeInput() & Me.DispCoe & vbCrLf & Me.PubOptionC.SimpleTerrain & vbCrLf & PubOptionC.StrMeteorology & PubOptionC.StrAutomatedDistances & PubOptionC.StrDiscrDistance & "N" & vbCrLf
        End If

    End Function

    ''' <summary>
    ''' Produces two lines: the title, then the source code followed by optional space-separated
    ''' tokens. For example, Title Example, source P, mixing height Y, anemometer check N and height
    ''' 10 give "Example", CRLF, "P N 10", CRLF.
    ''' </summary>
    Private Function StrTitle()
        'title文件在这个模块只能形成一行，不能换行。
        StrTitle = ""

        StrTitle = Title & vbCrLf & Me.SouceType
        If Me.PubOptionC.Mixheigh = "Y" Then

            StrTitle = StrTitle & " N"
        End If

        If Me.PubOptionC.AmemhighCheck = "N" Then
            StrTitle = StrTitle & " " & Me.PubOptionC.Anemheigh.ToString(CultureInfo.InvariantCulture)
        End If

        If Me.PubOptionC.ComTerrain <> "Y" Then

            ' The empty branch means SS is never added for area or volume sources, even when both
            ' building flags are Y.
            If Me.SouceType = "A" Or Me.SouceType = "V" Then

            Else
                If Me.PubOptionC.BuilDown = "Y" And Me.PubOptionC.Algorithm = "Y" Then
                    StrTitle = StrTitle & " SS"
                End If
            End If
        End If
        ' Every path ends with CRLF, so StrInput1 can concatenate the next block directly.
        StrTitle = StrTitle & vbCrLf
    End Function

    ''' <summary>
    ''' Produces the area wind-search answer: N is followed by the WindRelat value on its own line,
    ''' Y stands alone, and any other value returns an empty string.
    ''' </summary>
    Public Function StrWindSearch() As String

        StrWindSearch = ""
        If AreaC.WindSearch = "N" Then

            StrWindSearch = AreaC.WindSearch & vbCrLf & AreaC.WindRelat.ToString(CultureInfo.InvariantCulture) & vbCrLf
        End If
        If AreaC.WindSearch = "Y" Then
            StrWindSearch = AreaC.WindSearch & vbCrLf
        End If

    End Function
    Public Property PrintOutResultAuto() As PrintResultAutoDist()
        Get
            Return Me.m_PrintOutResultAuto
        End Get
        Set(ByVal Value As PrintResultAutoDist())
            Me.m_PrintOutResultAuto = Value
        End Set
    End Property
    Public Property PrintOutResultDicrete() As PrintResultDiscrete()
        Get
            Return Me.m_PrintOutResultDicrete
        End Get
        Set(ByVal Value As PrintResultDiscrete())
            Me.m_PrintOutResultDicrete = Value
        End Set
    End Property
    Public Property PrintOutResultMax() As PrintResultMax()
        Get
            Return Me.m_PrintOutResultMax
        End Get
        Set(ByVal Value As PrintResultMax())
            Me.m_PrintOutResultMax = Value
        End Set
    End Property

    Public Property printout() As StrPrintOut
        Get
            Return m_printout
        End Get
        Set(ByVal Value As StrPrintOut)
            Me.m_printout = Value
        End Set
    End Property

    Public Property ProjectsOption() As ProjectOption
        Get
            Return m_ProjectsOption
        End Get
        Set(ByVal Value As ProjectOption)
            Me.m_ProjectsOption = Value
        End Set
    End Property

    Public Property ScreenProjectNew() As NewCreatProject
        Get
            Return m_ScreenProjectNew
        End Get
        Set(ByVal Value As NewCreatProject)
            Me.m_ScreenProjectNew = Value
        End Set
    End Property

End Class
End Namespace
