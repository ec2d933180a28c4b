' Holds the settings for a screening run as "Y"/"N" flag strings and numbers, each with a default.
' It turns each option group into a block of text lines ending in vbCrLf: meteorology, complex
' terrain, automated distances, discrete distances, building downwash and fumigation. The Str and
' BuildWash functions only read properties and change no state, so they can be called in any
' order. Each flag is compared case-sensitively against "Y" or "N", so a lower-case value falls
' through to the "not enabled" branches. The constructor fills each table array with two sample
' rows, so the output functions work on a freshly created object.
Namespace ScreenView
<Serializable()>
Public Class PubOption

    '**Simple Terrain  Y/N default N
    '*OPTIONS**TERRAIN
    Private m_SimTerrain As String = "N"


    ''' <summary>
    ''' The output functions test SimpleTerrain, not this property, when they choose a table layout.
    ''' </summary>
    Public Property SimTerrain() As String
        Get
            Return Me.m_SimTerrain
        End Get
        Set(ByVal Value As String)
            Me.m_SimTerrain = Value
        End Set
    End Property

    '**Complex Terrain  Y/N COMPLEX TERRAIN DEFAULT N
    '**Complex Terrain and Simple Terrain Y/N
    Private m_ComTerrain As String = "N"
    Private m_ComSimTerrain As String = "N"
    Public Property ComTerrain() As String
        Get
            Return Me.m_ComTerrain
        End Get
        Set(ByVal Value As String)
            Me.m_ComTerrain = Value
        End Set
    End Property

    '**Use receptor grid elevation for Hill Heights Y/N
    Private m_YNterrain As String = "N"

    Public Property ComSimTerrain() As String
        Get
            Return Me.m_ComSimTerrain
        End Get
        Set(ByVal Value As String)
            Me.m_ComSimTerrain = Value
        End Set
    End Property
    ''' <summary>
    ''' Gates the whole of StrCompleTerrain, and when ComTerrain is not "Y" it is also written as
    ''' that block's last line.
    ''' </summary>
    Public Property YNterrain() As String
        Get
            Return Me.m_YNterrain
        End Get
        Set(ByVal Value As String)
            Me.m_YNterrain = Value
        End Set
    End Property

    '**Simple Terrain
    'DEFAULT N
    Private m_SimpleTerrain As String = "N"

    ''' <summary>
    ''' Chooses the table layout in StrAutomatedDistances and StrDiscrDistance. Only the exact
    ''' values "Y" and "N" add rows; any other value leaves just the leading flag line in those
    ''' blocks.
    ''' </summary>
    Public Property SimpleTerrain() As String
        Get
            Return Me.m_SimpleTerrain
        End Get
        Set(ByVal Value As String)
            Me.m_SimpleTerrain = Value
        End Set
    End Property

    '**Automated Distances
    'Simple Terrain Y/N DEFAULT Y 
    '**Discrete Distances
    'Simple Terrain  Y/N DEFAULT N
    '*OPTIONS**DISTANCES
    Private m_AutoDistance As String = "Y"
    Private m_DiscrDistance As String = "N"

    ''' <summary>
    ''' Written as the first line of the automated-distance block, and "Y" turns on the range lines
    ''' that follow it.
    ''' </summary>
    Public Property AutoDistance() As String
        Get
            Return Me.m_AutoDistance
        End Get
        Set(ByVal Value As String)
            Me.m_AutoDistance = Value
        End Set
    End Property

    Public Property DiscrDistance() As String
        Get
            Return Me.m_DiscrDistance
        End Get
        Set(ByVal Value As String)
            Me.m_DiscrDistance = Value
        End Set
    End Property


    '**Fumigation Y/N default none.
    'Key Word Check Box
    Private m_Fumigation As String = ""

    ''' <summary>
    ''' Unlike the other flags, this one defaults to an empty string rather than "N".
    ''' </summary>
    Public Property Fumigation() As String
        Get
            Return Me.m_Fumigation
        End Get
        Set(ByVal Value As String)
            Me.m_Fumigation = Value
        End Set
    End Property

    '**Building Downwash
    'Y/N default N
    '*OPTION** BUILDINGS
    Private m_BuilDown As String = "N"

    Public Property BuilDown() As String
        Get
            Return Me.m_BuilDown
        End Get
        Set(ByVal Value As String)
            Me.m_BuilDown = Value
        End Set
    End Property

    '**Meteorology (1,2,3) default is 1
    '*OPTIONS**METEOROLOGY
    Private m_MeteOption As Integer = 1
    ''' <summary>
    ''' Only the values 1, 2 and 3 produce text in StrMeteorology; any other value returns an empty
    ''' string.
    ''' </summary>
    Public Property MeteOption() As Integer
        Get
            Return Me.m_MeteOption
        End Get
        Set(ByVal Value As Integer)
            Me.m_MeteOption = Value
        End Set
    End Property

    '*OPTIONS**ADVANCED POLUTANT
    '**Stabilty class (1-6) default is 1
    Private m_StabClass As Integer = 1

    Public Property StabClass() As Integer
        Get
            Return Me.m_StabClass
        End Get
        Set(ByVal Value As Integer)
            Me.m_StabClass = Value
        End Set
    End Property

    '**Wind component speed (0.2-40 m/s) default is 2
    Private m_WindSpeed As Double = 2


    ''' <summary>
    ''' Written only when MeteOption is 3.
    ''' </summary>
    Public Property WindSpeed() As Double
        Get
            Return Me.m_WindSpeed
        End Get
        Set(ByVal Value As Double)
            Me.m_WindSpeed = Value
        End Set
    End Property

    '**Specify mixheight
    Private m_Mixheigh As String = "N"
    Public Property Mixheigh() As String
        Get
            Return Me.m_Mixheigh
        End Get
        Set(ByVal Value As String)
            Me.m_Mixheigh = Value
        End Set
    End Property

    '*Anemometer height (m) default is 2
    Private m_Anemheigh As Double = 2

    Public Property Anemheigh() As Double
        Get
            Return Me.m_Anemheigh
        End Get
        Set(ByVal Value As Double)
            Me.m_Anemheigh = Value
        End Set
    End Property

    '***CheckBox
    'default Y
    '*DEFAULT HEIGHT
    Private m_AmemhighCheck As String = "Y"

    Public Property AmemhighCheck() As String
        Get
            Return Me.m_AmemhighCheck
        End Get
        Set(ByVal Value As String)
            Me.m_AmemhighCheck = Value
        End Set
    End Property

    '*OPTIONS**METEOROLOGY

    '**meterology

    Public Function StrMeteorology()
        ' The function has no As clause, so its declared return type is Object, holding the String
        ' built here.
        Dim strMet As String = ""
        If Me.MeteOption = 1 Then
            ' The integers are joined with the default string conversion, so no culture argument
            ' is needed for them.
            strMet += Me.MeteOption & vbCrLf
        End If
        If Me.MeteOption = 2 Then
            ' For example, option 2 with StabClass 4 gives "2" and "4" on separate lines.
            strMet += Me.MeteOption & vbCrLf & Me.StabClass & vbCrLf
        End If
        If Me.MeteOption = 3 Then
            ' WindSpeed is formatted with the invariant culture so the decimal separator is always
            ' a dot. For example, the defaults give "3", "1" and "2", and a speed of 2.5 is
            ' written as "2.5".
            strMet += Me.MeteOption & vbCrLf & Me.StabClass & vbCrLf & Me.WindSpeed.ToString(CultureInfo.InvariantCulture) & vbCrLf
        End If
        Return strMet
    End Function

    '**complex terrain check
    Private m_ArryComTerrain() As CompleTerrain = New CompleTerrain(1) {}

    ''' <summary>
    ''' Every element must be set before StrCompleTerrain runs, because that function reads
    ''' TerrAbove and Dissource from each element without a null check.
    ''' </summary>
    Public Property ArryComTerrain() As CompleTerrain()
        Get
            Return Me.m_ArryComTerrain
        End Get
        Set(ByVal Value As CompleTerrain())
            Me.m_ArryComTerrain = Value
        End Set
    End Property
    '*Output text
    Public Function StrCompleTerrain()
        Dim strCT As String = ""
        If Me.YNterrain = "Y" Then
            ' Writes one "TerrAbove Dissource" line per row. With the constructor rows this gives
            ' "200 80" and then "300 90".
            For i As Integer = 0 To Me.ArryComTerrain.Length - 1

                strCT += Me.ArryComTerrain(i).TerrAbove.ToString(CultureInfo.InvariantCulture) & " " & Me.ArryComTerrain(i).Dissource.ToString(CultureInfo.InvariantCulture) & vbCrLf

            Next

            If Me.ComTerrain = "Y" Then
                ' The "0.0 0.0" line closes the table. When ComTerrain is not "Y", the YNterrain
                ' flag follows it, giving "200 80", "300 90", "0.0 0.0", "Y" with the defaults.
                strCT += "0.0 0.0" & vbCrLf
            Else
                strCT += "0.0 0.0" & vbCrLf & Me.YNterrain & vbCrLf
            End If
        End If
        Return strCT

    End Function

    '*automated distance table
    '**Terrain max distance
    Private m_MinDistance As Double = 10
    Private m_MaxDistance As Double = 25000

    ''' <summary>
    ''' Used with MaxDistance only when SimpleTerrain is "N". The defaults give the lines "Y" and
    ''' "10 25000".
    ''' </summary>
    Public Property MinDistance() As Double
        Get
            Return Me.m_MinDistance
        End Get
        Set(ByVal Value As Double)
            Me.m_MinDistance = Value
        End Set
    End Property

    Public Property MaxDistance() As Double
        Get
            Return Me.m_MaxDistance
        End Get
        Set(ByVal Value As Double)
            Me.m_MaxDistance = Value
        End Set
    End Property

    ''' <summary>
    ''' Rows used when SimpleTerrain is "Y". Each element needs Terrainhigh, MinDistnace and
    ''' MaxDistance.
    ''' </summary>
    Private m_ArryAutoMated() As AutoDistance = New AutoDistance(1) {}
    Public Property ArryAutoMated() As AutoDistance()
        Get
            Return Me.m_ArryAutoMated
        End Get
        Set(ByVal Value As AutoDistance())
            Me.m_ArryAutoMated = Value
        End Set
    End Property

    '*Output text


    Public Function StrAutomatedDistances()
        Dim strAD As String = ""
        If Me.AutoDistance = "Y" Then
            If Me.SimpleTerrain = "N" Then
                strAD += Me.AutoDistance & vbCrLf & Me.MinDistance.ToString(CultureInfo.InvariantCulture) & " " & Me.MaxDistance.ToString(CultureInfo.InvariantCulture) & vbCrLf
            End If
            If Me.SimpleTerrain = "Y" Then
                ' Each row repeats the "Y" flag before its terrain height and its "min max" line.
                ' A final "N" ends the list, so the constructor rows give "Y", "70", "20 30", "Y",
                ' "80", "30 40", "N".
                For i As Integer = 0 To Me.ArryAutoMated.Length - 1
                    strAD += Me.AutoDistance & vbCrLf & Me.ArryAutoMated(i).Terrainhigh.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.ArryAutoMated(i).MinDistnace.ToString(CultureInfo.InvariantCulture) _
                           & " " & Me.ArryAutoMated(i).MaxDistance.ToString(CultureInfo.InvariantCulture) & vbCrLf
                Next
                strAD += "N" & vbCrLf
            End If
        Else
            ' With automated distances off, the block is just the flag line, for example "N".
            strAD += Me.AutoDistance & vbCrLf
        End If
        Return strAD
    End Function

    '**Specified Flagpole Heights (m)
    Private m_ArryDisfrom() As Double = New Double(1) {}
    ''' <summary>
    ''' Distances written one per line by StrDiscrDistance when SimpleTerrain is "N". The field
    ''' initializer already allocates two slots, which the constructor fills.
    ''' </summary>
    Public Property ArryDisfrom() As Double()
        Get
            Return Me.m_ArryDisfrom
        End Get
        Set(ByVal Value As Double())
            Me.m_ArryDisfrom = Value
        End Set
    End Property

    '*terrain
    '*complex terrain
    Private m_ArryDiscr() As DiscrDistance = New DiscrDistance(1) {}
    Public Property ArryDiscr() As DiscrDistance()
        Get
            Return Me.m_ArryDiscr
        End Get
        Set(ByVal Value As DiscrDistance())
            Me.m_ArryDiscr = Value
        End Set
    End Property

    ''' <summary>
    ''' Field initializers run before this body. The object arrays they create have Nothing in both
    ''' slots, so they are replaced here with populated rows. m_ArryDisfrom keeps its initializer
    ''' array and only gets its two values.
    ''' </summary>
    Sub New()

        Me.m_ArryDisfrom(0) = 50
        Me.m_ArryDisfrom(1) = 100

        Me.m_ArryDiscr = New DiscrDistance(1) {}
        Me.m_ArryDiscr(0) = New DiscrDistance
        Me.m_ArryDiscr(0).Dissource = 50
        Me.m_ArryDiscr(0).Terrainhigh = 80
        Me.m_ArryDiscr(1) = New DiscrDistance
        Me.m_ArryDiscr(1).Dissource = 100
        Me.m_ArryDiscr(1).Terrainhigh = 90

        Me.m_ArryComTerrain = New CompleTerrain(1) {}
        Me.m_ArryComTerrain(0) = New CompleTerrain
        Me.m_ArryComTerrain(0).Dissource = 80
        Me.m_ArryComTerrain(0).TerrAbove = 200
        Me.m_ArryComTerrain(1) = New CompleTerrain
        Me.m_ArryComTerrain(1).Dissource = 90
        Me.m_ArryComTerrain(1).TerrAbove = 300

        Me.m_ArryAutoMated = New AutoDistance(1) {}
        Me.m_ArryAutoMated(0) = New AutoDistance
        Me.m_ArryAutoMated(0).MaxDistance = 30
        Me.m_ArryAutoMated(0).MinDistnace = 20
        Me.m_ArryAutoMated(0).Terrainhigh = 70
        Me.m_ArryAutoMated(1) = New AutoDistance
        Me.m_ArryAutoMated(1).MaxDistance = 40
        Me.m_ArryAutoMated(1).MinDistnace = 30
        Me.m_ArryAutoMated(1).Terrainhigh = 80

    End Sub

    Public Function StrDiscrDistance()
        Dim DistDiscr As String = ""
        ' The flag line always comes first, so discrete distances set to "N" still produce "N".
        DistDiscr = Me.DiscrDistance & vbCrLf
        If Me.DiscrDistance = "Y" Then
            If Me.SimpleTerrain = "N" Then
                ' With the defaults this appends "50", "100" and a closing "0.0" after the leading
                ' "Y".
                For i As Integer = 0 To Me.ArryDisfrom.Length - 1
                    DistDiscr += Me.ArryDisfrom(i).ToString(CultureInfo.InvariantCulture) & vbCrLf
                Next
                DistDiscr += "0.0" & vbCrLf


            End If
            If Me.SimpleTerrain = "Y" Then
                ' Clears the flag line written above, because in this layout each row carries its
                ' own "Y".
                DistDiscr = ""
                For i As Integer = 0 To Me.ArryDiscr.Length - 1
                    ' Each row is written as "Y", the terrain height, the distance and "0.0", and
                    ' a final "N" ends the list. The constructor rows give "Y", "80", "50", "0.0",
                    ' "Y", "90", "100", "0.0", "N".
                    DistDiscr += "Y" & vbCrLf & Me.ArryDiscr(i).Terrainhigh.ToString(CultureInfo.InvariantCulture) & vbCrLf & _
                                 Me.ArryDiscr(i).Dissource.ToString(CultureInfo.InvariantCulture) & vbCrLf & "0.0" & vbCrLf
                Next

                DistDiscr += "N" & vbCrLf
            End If
        End If


        Return DistDiscr
    End Function

    '*Buildings
    Private m_BuilHigh As Double = 9

    ''' <summary>
    ''' Written as the first of three lines in BuildWash, followed by MinBuild and MaxBuild.
    ''' </summary>
    Public Property BuilHigh() As Double
        Get
            Return Me.m_BuilHigh
        End Get
        Set(ByVal Value As Double)
            Me.m_BuilHigh = Value
        End Set
    End Property

    Private m_MinBuild As Double = 2

    Public Property MinBuild() As Double
        Get
            Return Me.m_MinBuild
        End Get
        Set(ByVal Value As Double)
            Me.m_MinBuild = Value
        End Set
    End Property

    Private m_MaxBuild As Double = 5

    Public Property MaxBuild() As Double
        Get
            Return Me.m_MaxBuild
        End Get
        Set(ByVal Value As Double)
            Me.m_MaxBuild = Value
        End Set
    End Property

    ''' <summary>
    ''' The algorithm flag and its two numbers are written only when BuilDown is also "Y".
    ''' </summary>
    Private m_Algorithm As String = "N"
    Private m_Algorithm_A As Double = 656
    Private m_Algorithm_B As Double = 32


    ''' <summary>
    ''' Has no initializer, so it is Nothing until set. None of the output functions read it.
    ''' </summary>
    Private m_PrintConce As String

    Public Function BuildWash()
        Dim str As String = ""
        If Me.BuilDown = "Y" Then
            ' With the defaults this gives "9", "2" and "5" on separate lines. If BuilDown is
            ' anything other than "Y", the result is an empty string.
            str = Me.BuilHigh.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.MinBuild.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.MaxBuild.ToString(CultureInfo.InvariantCulture) & vbCrLf
        End If

        Return str
    End Function

    Public Function BuilWashAlgo()
        Dim str As String = ""
        ' VB's And evaluates both comparisons, which has no side effect here. With both flags "Y",
        ' the defaults give "Y", "656" and "32".
        If Me.BuilDown = "Y" And Me.Algorithm = "Y" Then
            str = Me.Algorithm & vbCrLf & Me.Algorithm_A.ToString(CultureInfo.InvariantCulture) & vbCrLf & Me.Algorithm_B.ToString(CultureInfo.InvariantCulture) & vbCrLf
        End If
        Return str
    End Function

    Public Property Algorithm() As String
        Get
            Return Me.m_Algorithm
        End Get
        Set(ByVal Value As String)
            Me.m_Algorithm = Value
        End Set
    End Property

    Public Property Algorithm_A() As Double
        Get
            Return Me.m_Algorithm_A
        End Get
        Set(ByVal Value As Double)
            Me.m_Algorithm_A = Value
        End Set
    End Property

    Public Property Algorithm_B() As Double
        Get
            Return Me.m_Algorithm_B
        End Get
        Set(ByVal Value As Double)
            Me.m_Algorithm_B = Value
        End Set
    End Property

    Public Property PrintConce() As String
        Get
            Return Me.m_PrintConce
        End Get
        Set(ByVal Value As String)
            Me.m_PrintConce = Value
        End Set
    End Property

    ''' <summary>
    ''' Only the value 1 makes StFumCalcu produce text. Zero, the default, and any other value give
    ''' an empty string.
    ''' </summary>
    Private m_FumEnble As Integer = 0

    Public Property FumEnble() As Integer
        Get
            Return Me.m_FumEnble
        End Get
        Set(ByVal Value As Integer)
            Me.m_FumEnble = Value
        End Set
    End Property

    Private m_Shoreline As String = "N"

    Public Property Shoreline() As String
        Get
            Return Me.m_Shoreline
        End Get
        Set(ByVal Value As String)
            Me.m_Shoreline = Value
        End Set
    End Property

    ''' <summary>
    ''' Written only when both FumCalcu and Shoreline are "Y".
    ''' </summary>
    Private m_ShortShore As Double = 120

    Public Property ShortShore() As Double
        Get
            Return Me.m_ShortShore
        End Get
        Set(ByVal Value As Double)
            Me.m_ShortShore = Value
        End Set
    End Property

    Private m_FumCalcu As String = "N"

    Public Property FumCalcu() As String
        Get
            Return Me.m_FumCalcu
        End Get
        Set(ByVal Value As String)
            Me.m_FumCalcu = Value
        End Set
    End Property

    Public Function StFumCalcu()
        Dim str As String = ""
        If Me.FumEnble = 1 Then
            ' The FumCalcu flag is always written once fumigation is enabled, so "N" yields the
            ' single line "N".
            str += Me.FumCalcu & vbCrLf

            If Me.FumCalcu = "Y" Then
                ' Each deeper line appears only when the flag before it is "Y". For example,
                ' FumCalcu "Y", Shoreline "Y" and the default 120 give "Y", "Y", "120", while
                ' Shoreline "N" stops after "Y", "N".
                str += Me.Shoreline & vbCrLf
                If Me.Shoreline = "Y" Then
                    str += Me.ShortShore.ToString(CultureInfo.InvariantCulture) & vbCrLf

                End If
            End If
        End If
        Return str
    End Function


End Class
End Namespace
