' Serializable settings holder with two Double values, Terrainhigh defaulting to 30 and Dissource
' to 20; its properties pass values straight to and from the fields without checks.
Namespace ScreenView
<Serializable()> _
Public Class DiscrDistance

    Private m_Terrainhigh As Double = 30
    Private m_Dissource As Double = 20

    Public Property [Terrainhigh]() As Double
        Get
            Return m_Terrainhigh
        End Get
        Set(ByVal Value As Double)
            m_Terrainhigh = Value
        End Set
    End Property


    Public Property [Dissource]() As Double
        Get
            Return m_Dissource
        End Get
        Set(ByVal Value As Double)
            m_Dissource = Value
        End Set
    End Property

End Class
End Namespace
