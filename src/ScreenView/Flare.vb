Namespace ScreenView
''' <summary>
''' Flare inputs. FlarePower writes rate, Flarehigh, HeatRele and RecepHigh, each followed by CRLF,
''' with numbers formatted in the invariant culture.
''' </summary>
<Serializable()> _
Public Class Flare

    ''' <summary>
    ''' Default rate of 20, which is written as "20" unless ComboxUnitOption is 1.
    ''' </summary>
    Private m_EmissRate As Double = 20
    Private m_Flarehigh As Double = 100
    ''' <summary>
    ''' HeatRele, like Flarehigh and RecepHigh, is written unchanged in both branches of FlarePower.
    ''' Only the rate depends on the option.
    ''' </summary>
    Private m_HeatRele As Double = 4300
    Private m_RecepHigh As Double = 0
    ''' <summary>
    ''' FlarePower only tests this for the value 1, so 0, 2 and any other value behave the same.
    ''' </summary>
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


    Public Property [Flarehigh]() As Double
        Get
            Return m_Flarehigh
        End Get
        Set(ByVal Value As Double)
            m_Flarehigh = Value
        End Set
    End Property


    Public Property [HeatRele]() As Double
        Get
            Return m_HeatRele
        End Get
        Set(ByVal Value As Double)
            m_HeatRele = Value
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

    ''' <summary>
    ''' The function has no As clause, so it is declared to return Object while building a String of
    ''' four CRLF-terminated values. The rate is only ever divided by the constant 3.6, so no
    ''' property value can make the conversion produce Infinity.
    ''' </summary>
    Public Function FlarePower()
        Dim s As String = ""
        ' Only option 1 converts, so the default 20 becomes 20 / 3.6 ≈ 5.556. Every other value,
        ' including 2 (which Area treats differently), writes the rate as entered.
        If Me.ComboxUnitOption = 1 Then
            s = (Me.EmissRate / 3.6).ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.Flarehigh.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.HeatRele.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.RecepHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf
        Else
            ' This line matches the option 1 line except for the first value. A change to the
            ' output order must be made on both lines.
            s = Me.EmissRate.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.Flarehigh.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.HeatRele.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.RecepHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf
        End If
        Return s
    End Function
End Class
End Namespace
