' Serializable settings holder with two Double values, TerrAbove defaulting to 10 and Dissource to
' 200, exposed through properties that store any assigned value unchecked.
Namespace ScreenView
<Serializable()> _
Public Class CompleTerrain
    Private m_TerrAbove As Double = 10
    Private m_Dissource As Double = 200

    Public Property [TerrAbove]() As Double
        Get
            Return m_TerrAbove
        End Get
        Set(ByVal Value As Double)
            m_TerrAbove = Value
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
