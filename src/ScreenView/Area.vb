Namespace ScreenView
''' <summary>
''' Area-source inputs. AreaInput writes five values, each followed by CRLF: rate, SReleHigh,
''' LRectLeng, SRectLeng, RecepHigh. WindSearch and WindRelat are not written.
''' </summary>
<Serializable()> _
Public Class Area
    ''' <summary>
    ''' Default rate of 1. With option 0 it is written unchanged as the first line, and with option
    ''' 1 it becomes the 0.00005 shown in AreaInput.
    ''' </summary>
    Private m_EmissRate As Double = 1
    Private m_SReleHigh As Double = 5
    Private m_LRectLeng As Double = 200
    Private m_SRectLeng As Double = 100
    ''' <summary>
    ''' WindSearch and WindRelat are stored, and with the Serializable attribute they are serialized
    ''' along with the other fields, but AreaInput never reads them.
    ''' </summary>
    Private m_WindSearch As String = "N"
    Private m_WindRelat As Double = 1
    Private m_RecepHigh As Double = 0
    ''' <summary>
    ''' Selects how AreaInput scales the rate. The default 0 falls into the Else branch, so a new
    ''' Area writes its rate unscaled until the option is set to 1 or 2.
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


    Public Property [SReleHigh]() As Double
        Get
            Return m_SReleHigh
        End Get
        Set(ByVal Value As Double)
            m_SReleHigh = Value
        End Set
    End Property


    Public Property [LRectLeng]() As Double
        Get
            Return m_LRectLeng
        End Get
        Set(ByVal Value As Double)
            m_LRectLeng = Value
        End Set
    End Property


    Public Property [SRectLeng]() As Double
        Get
            Return m_SRectLeng
        End Get
        Set(ByVal Value As Double)
            m_SRectLeng = Value
        End Set
    End Property


    Public Property [WindSearch]() As String
        Get
            Return m_WindSearch
        End Get
        Set(ByVal Value As String)
            m_WindSearch = Value
        End Set
    End Property


    Public Property [WindRelat]() As Double
        Get
            Return m_WindRelat
        End Get
        Set(ByVal Value As Double)
            m_WindRelat = Value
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
    ''' The function has no As clause, so its declared return type is Object, though every branch
    ''' builds a String. All numbers use the invariant culture, so the decimal separator is a period
    ''' whatever the machine's locale.
    ''' </summary>
    Public Function AreaInput()
        ' The If/ElseIf/Else covers every integer, so this empty value is always replaced before
        ' the Return.
        Dim s As String = ""
        ' Option 1 spreads the rate over the rectangle. With the defaults this gives 1 / (100 *
        ' 200) = 0.00005.
        If Me.ComboxUnitOption = 1 Then
            ' The three branches write the same last four values in the same order, and only the
            ' first value differs. Any change to the layout or order of the output must be
            ' repeated in each branch.
            s = (Me.EmissRate / (Me.SRectLeng * Me.LRectLeng)).ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.SReleHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.LRectLeng.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.SRectLeng.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.RecepHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf

        ElseIf Me.ComboxUnitOption = 2 Then
            ' Option 2 also divides by 3.6, giving 1 / (100 * 200 * 3.6) ≈ 0.0000139. Double
            ' division does not throw: a zero side gives Infinity, or NaN when the rate is also
            ' zero.
            s = (Me.EmissRate / (Me.SRectLeng * Me.LRectLeng * 3.6)).ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.SReleHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.LRectLeng.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.SRectLeng.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.RecepHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf


        Else
            ' Every other option value, including 0, writes the rate as entered.
            s = Me.EmissRate.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.SReleHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.LRectLeng.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.SRectLeng.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.RecepHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf

        End If
        ' The result ends with a CRLF after RecepHigh, so it always ends on a line boundary.
        Return s
    End Function
End Class
End Namespace
