' Serializable holder for seven Double inputs and one Integer selection, each with a default and a
' property that stores any value unchecked. No value is derived from another, so setting one
' property never changes another.
Namespace ScreenView
<Serializable()> _
Public Class Point

    ''' <summary>
    ''' These initializers give a new instance a complete set of inputs without any setter calls;
    ''' GasTemp starts at 373 and AirTemp at 293, 80 apart.
    ''' </summary>
    Private m_EmissRate As Double = 20
    ''' <summary>
    ''' Spelled m_StackHight but exposed as StackHigh; runtime serialization stores fields by name,
    ''' so renaming this field breaks loading of earlier saved data.
    ''' </summary>
    Private m_StackHight As Double = 100
    Private m_StaInDiam As Double = 2
    Private m_GasExit As Double = 20
    Private m_GasTemp As Double = 373
    Private m_AirTemp As Double = 293
    ''' <summary>
    ''' RecepHigh is the only Double here that defaults to 0.
    ''' </summary>
    Private m_RecepHigh As Double = 0
    Private m_ComboxUnitOption As Integer = 0

    Public Property [ComboxUnitOption]() As Integer
        Get
            Return m_ComboxUnitOption
        End Get
        Set(ByVal Value As Integer)
            m_ComboxUnitOption = Value
        End Set
    End Property

    Public Property [EmissRate]() As Double
        Get
            Return m_EmissRate
        End Get
        Set(ByVal Value As Double)
            m_EmissRate = Value
        End Set
    End Property


    Public Property [StackHigh]() As Double
        Get
            Return m_StackHight
        End Get
        Set(ByVal Value As Double)
            m_StackHight = Value
        End Set
    End Property


    Public Property [StaInDiam]() As Double
        Get
            Return m_StaInDiam
        End Get
        Set(ByVal Value As Double)
            m_StaInDiam = Value
        End Set
    End Property


    Public Property [GasExit]() As Double
        Get
            Return m_GasExit
        End Get
        Set(ByVal Value As Double)
            m_GasExit = Value
        End Set
    End Property


    Public Property [GasTemp]() As Double
        Get
            Return m_GasTemp
        End Get
        Set(ByVal Value As Double)
            m_GasTemp = Value
        End Set
    End Property


    Public Property [AirTemp]() As Double
        Get
            Return m_AirTemp
        End Get
        Set(ByVal Value As Double)
            m_AirTemp = Value
        End Set
    End Property


    Public Property [RecepHigh]() As Double
        Get
            Return m_RecepHigh
        End Get
        Set(ByVal Value As Double)
            m_RecepHigh = Value
        End Set
    End Property

End Class
End Namespace
