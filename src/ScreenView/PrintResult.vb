' Four serializable result holders whose properties only pass values to and from their fields, so
' an instance holds exactly what was last assigned. PrintResultMax carries two Doubles and two
' Strings; the other three each carry a Dist Double, a Conc Double and a ConsistenceRateResult. No
' field has an initializer, so unset Doubles read 0 and unset Strings read Nothing.
Namespace ScreenView
<Serializable()> _
Public Class PrintResultMax
    Private m_MaxDist As Double
    Private m_MaxConc As Double
    ''' <summary>
    ''' Unlike MaxDist and MaxConc this is a String, so it keeps text exactly as assigned and is
    ''' neither formatted nor parsed here.
    ''' </summary>
    Private m_MaxHight As String
    Private m_StrName As String

    Public Property [MaxDist]() As Double
        Get
            Return m_MaxDist
        End Get
        Set(ByVal Value As Double)
            m_MaxDist = Value
        End Set
    End Property


    Public Property [MaxConc]() As Double
        Get
            Return m_MaxConc
        End Get
        Set(ByVal Value As Double)
            m_MaxConc = Value
        End Set
    End Property

    Public Property [MaxHight]() As String
        Get
            Return m_MaxHight
        End Get
        Set(ByVal Value As String)
            m_MaxHight = Value
        End Set
    End Property


    Public Property [StrName]() As String
        Get
            Return m_StrName
        End Get
        Set(ByVal Value As String)
            m_StrName = Value
        End Set
    End Property
End Class

''' <summary>
''' Same three-value shape as PrintResultComplex and PrintResultAutoDist, but the classes share no
''' base type or interface, so code handling them together must treat each type separately.
''' </summary>
<Serializable()> _
Public Class PrintResultDiscrete
    Private m_Discretedist As Double
    Private m_DiscreteConc As Double
    ''' <summary>
    ''' Each class that has ConsistenceRateResult keeps its own field; PrintResultMax has none.
    ''' </summary>
    Private m_ConsistenceRateResult As Double

    Public Property ConsistenceRateResult() As Double
        Get
            Return m_ConsistenceRateResult
        End Get
        Set(ByVal value As Double)
            m_ConsistenceRateResult = value
        End Set
    End Property
    Public Property [Discretedist]() As Double
        Get
            Return m_Discretedist
        End Get
        Set(ByVal Value As Double)
            m_Discretedist = Value
        End Set
    End Property


    Public Property [DiscreteConc]() As Double
        Get
            Return m_DiscreteConc
        End Get
        Set(ByVal Value As Double)
            m_DiscreteConc = Value
        End Set
    End Property

End Class

<Serializable()> _
Public Class PrintResultComplex

    Private m_ComplexDist As Double
    Private m_ComplexConc As Double
    Private m_ConsistenceRateResult As Double

    Public Property ConsistenceRateResult() As Double
        Get
            Return m_ConsistenceRateResult
        End Get
        Set(ByVal value As Double)
            m_ConsistenceRateResult = value
        End Set
    End Property

    Public Property [ComplexDist]() As Double
        Get
            Return m_ComplexDist
        End Get
        Set(ByVal Value As Double)
            m_ComplexDist = Value
        End Set
    End Property


    Public Property [ComplexConc]() As Double
        Get
            Return m_ComplexConc
        End Get
        Set(ByVal Value As Double)
            m_ComplexConc = Value
        End Set
    End Property
End Class
''' <summary>
''' Its fields match PrintResultDiscrete and PrintResultComplex in kind, though its
''' ConsistenceRateResult property is declared after the other two; the order of property
''' declarations does not change what runtime serialization stores.
''' </summary>
<Serializable()> _
Public Class PrintResultAutoDist
    Private m_AutoDist As Double
    Private m_AutoConc As Double
    Private m_ConsistenceRateResult As Double

    Public Property [AutoDist]() As Double
        Get
            Return m_AutoDist
        End Get
        Set(ByVal Value As Double)
            m_AutoDist = Value
        End Set
    End Property

    Public Property [AutoConc]() As Double
        Get
            Return m_AutoConc
        End Get
        Set(ByVal Value As Double)
            m_AutoConc = Value
        End Set
    End Property

    Public Property ConsistenceRateResult() As Double
        Get
            Return m_ConsistenceRateResult
        End Get
        Set(ByVal value As Double)
            m_ConsistenceRateResult = value
        End Set
    End Property

End Class
End Namespace
