' Serializable settings holder with three Double values, defaulting to Terrainhigh 100,
' MinDistnace 20 and MaxDistance 30. Each property reads or writes its field directly without
' validation, so a MinDistnace above MaxDistance is stored as given.
Namespace ScreenView
<Serializable()> _
Public Class AutoDistance

    Private m_Terrainhigh As Double = 100
    Private m_MinDistance As Double = 20
    Private m_MaxDistance As Double = 30

    Public Property [Terrainhigh]() As Double
        Get
            Return m_Terrainhigh
        End Get
        Set(ByVal Value As Double)
            m_Terrainhigh = Value
        End Set
    End Property

    Public Property [MinDistnace]() As Double
        Get
            Return m_MinDistance
        End Get
        Set(ByVal Value As Double)
            m_MinDistance = Value
        End Set
    End Property


    Public Property [MaxDistance]() As Double
        Get
            Return m_MaxDistance
        End Get
        Set(ByVal Value As Double)
            m_MaxDistance = Value
        End Set
    End Property

End Class
End Namespace
