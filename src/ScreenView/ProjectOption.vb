' Serializable record of project choices: eight Integer selections and thirteen Boolean switches,
' each read and written through a property that stores the value without checks. Nothing here ties
' one option to another, so combinations such as BuildingDown True with any SmokeRelease value are
' kept as given. Every Integer defaults to 1; AutoDistance, DisperseDistance and Fun default to
' True and all other Booleans to False.
Namespace ScreenView
<Serializable()> _
Public Class ProjectOption

    ''' <summary>
    ''' Integer selections start at 1, not 0, and their setters accept any Integer, so an unknown
    ''' code is stored unchanged rather than rejected.
    ''' </summary>
    Private m_SourcesType As Integer = 1

    Private m_Coefficient As Integer = 1  '预设系数

    Private m_TerrainOption As Integer = 1   '地形数据类型选择

    Private m_SimplenessTerrain As Integer = 1  '简单地形
    Private m_AutoDistance As Boolean = True
    Private m_DisperseDistance As Boolean = True
    Private m_Fun As Boolean = True

    '计算结构
    Private m_BuildingDown As Boolean = False
    ''' <summary>
    ''' An Integer selection, unlike the Boolean BuildingDown declared just above it, so it can hold
    ''' more than two states.
    ''' </summary>
    Private m_SmokeRelease As Integer = 1                 '烟囱下洗 
    Private m_WindspeedSearch As Boolean = False      '风速检索 
    '建筑下洗计算参数
    '采样计算
    Private m_Weather As Integer = 1
    ''' <summary>
    ''' Weather, Stabilization and TestSpeed are separate Integers, each defaulting to 1, with no
    ''' shared range or check linking them.
    ''' </summary>
    Private m_Stabilization As Integer = 1
    Private m_TestSpeed As Integer = 1


    ''' <summary>
    ''' From here down every switch defaults to False, so a new instance has them all off.
    ''' </summary>
    Private m_Schulman As Boolean = False
    Private m_Print As Boolean = False
    Private m_Fumigation As Boolean = False
    Private m_Shoreline As Boolean = False

    ''' <summary>
    ''' Four independent flags: setting one never clears the others, so several may be True at once.
    ''' </summary>
    Private m_Presult1 As Boolean = False
    Private m_Presult2 As Boolean = False
    Private m_Presult3 As Boolean = False
    Private m_Presult4 As Boolean = False

    ''' <summary>
    ''' The square brackets around each property name only escape the identifier and have no effect
    ''' on behaviour or on the serialized data.
    ''' </summary>
    Public Property [SourcesType]() As Integer
        Get
            Return m_SourcesType
        End Get
        Set(ByVal Value As Integer)
            m_SourcesType = Value
        End Set
    End Property


    Public Property [Coefficient]() As Integer
        Get
            Return m_Coefficient
        End Get
        Set(ByVal Value As Integer)
            m_Coefficient = Value
        End Set
    End Property

    Public Property [TerrainOption]() As Integer
        Get
            Return m_TerrainOption
        End Get
        Set(ByVal Value As Integer)
            m_TerrainOption = Value
        End Set
    End Property

    Public Property [SimplenessTerrain]() As Integer
        Get
            Return m_SimplenessTerrain
        End Get
        Set(ByVal Value As Integer)
            m_SimplenessTerrain = Value
        End Set
    End Property

    ''' <summary>
    ''' Inside this class the name AutoDistance resolves to this Boolean property, so referring to
    ''' the ScreenView.AutoDistance class from here needs the qualified name.
    ''' </summary>
    Public Property [AutoDistance]() As Boolean
        Get
            Return m_AutoDistance
        End Get
        Set(ByVal Value As Boolean)
            m_AutoDistance = Value
        End Set
    End Property

    Public Property [DisperseDistance]() As Boolean
        Get
            Return m_DisperseDistance
        End Get
        Set(ByVal Value As Boolean)
            m_DisperseDistance = Value
        End Set
    End Property

    Public Property [Fun]() As Boolean
        Get
            Return m_Fun
        End Get
        Set(ByVal Value As Boolean)
            m_Fun = Value
        End Set
    End Property

    Public Property [BuildingDown]() As Boolean
        Get
            Return m_BuildingDown
        End Get
        Set(ByVal Value As Boolean)
            m_BuildingDown = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the Integer selection, not a Boolean, so callers test it against a code rather than
    ''' True or False.
    ''' </summary>
    Public Property [SmokeRelease]() As Integer
        Get
            Return m_SmokeRelease
        End Get
        Set(ByVal Value As Integer)
            m_SmokeRelease = Value
        End Set
    End Property

    Public Property [WindspeedSearch]() As Boolean
        Get
            Return m_WindspeedSearch
        End Get
        Set(ByVal Value As Boolean)
            m_WindspeedSearch = Value
        End Set
    End Property

    Public Property [Weather]() As Integer
        Get
            Return m_Weather
        End Get
        Set(ByVal Value As Integer)
            m_Weather = Value
        End Set
    End Property

    Public Property [Stabilization]() As Integer
        Get
            Return m_Stabilization
        End Get
        Set(ByVal Value As Integer)
            m_Stabilization = Value
        End Set
    End Property

    Public Property [TestSpeed]() As Integer
        Get
            Return m_TestSpeed
        End Get
        Set(ByVal Value As Integer)
            m_TestSpeed = Value
        End Set
    End Property

    Public Property [Schulman]() As Boolean
        Get
            Return m_Schulman
        End Get
        Set(ByVal Value As Boolean)
            m_Schulman = Value
        End Set
    End Property

    Public Property [Print]() As Boolean
        Get
            Return m_Print
        End Get
        Set(ByVal Value As Boolean)
            m_Print = Value
        End Set
    End Property

    Public Property [Fumigation]() As Boolean
        Get
            Return m_Fumigation
        End Get
        Set(ByVal Value As Boolean)
            m_Fumigation = Value
        End Set
    End Property

    Public Property [Shoreline]() As Boolean
        Get
            Return m_Shoreline
        End Get
        Set(ByVal Value As Boolean)
            m_Shoreline = Value
        End Set
    End Property

    Public Property [Presult1]() As Boolean
        Get
            Return m_Presult1
        End Get
        Set(ByVal Value As Boolean)
            m_Presult1 = Value
        End Set
    End Property

    Public Property [Presult2]() As Boolean
        Get
            Return m_Presult2
        End Get
        Set(ByVal Value As Boolean)
            m_Presult2 = Value
        End Set
    End Property


    Public Property [Presult3]() As Boolean
        Get
            Return m_Presult3
        End Get
        Set(ByVal Value As Boolean)
            m_Presult3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Last of the four Presult flags; like the others it is False until set, and this class never
    ''' resets it once True.
    ''' </summary>
    Public Property [Presult4]() As Boolean
        Get
            Return m_Presult4
        End Get
        Set(ByVal Value As Boolean)
            m_Presult4 = Value
        End Set
    End Property

End Class
End Namespace
