' Models a consumable as Name, Type and Color strings plus three nested objects: a current level
' with two text fields, a start date and an end forecast. Each date is held as separate year,
' month and day strings. Every class keeps non-null defaults, so a new object is usable at once,
' and every class offers Copy and a typed Equals. CConsumable.Copy and CConsumable.Equals delegate
' to the nested objects' own Copy and Equals. The nested classes must therefore keep those methods
' in step with their fields. No value is parsed; everything stays text.
Namespace AdminInfo.Comsumable
    <Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Comsumable")> Public Class CConsumable
        Private myName As String = ""
        Public Property Name() As String
            Set(ByVal Value As String)
                myName = Value
            End Set
            Get
                Return myName
            End Get
        End Property
        ''' <summary>
        ''' Nested parts start as new empty objects rather than Nothing, because Copy and Equals
        ''' call members on them without checks.
        ''' </summary>
        Private myCurrentLevel As New CConsumableCurrentLevel
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Set(ByVal Value As CConsumableCurrentLevel)
                myCurrentLevel = Value
            End Set
            Get
                Return myCurrentLevel
            End Get
        End Property
        Private myStartDate As New CStartDate
        Public Property StartDate() As CStartDate
            Set(ByVal Value As CStartDate)
                myStartDate = Value
            End Set
            Get
                Return myStartDate
            End Get
        End Property
        Private myEndForecast As New CEndForecast
        Public Property EndForecast() As CEndForecast
            Set(ByVal Value As CEndForecast)
                myEndForecast = Value
            End Set
            Get
                Return myEndForecast
            End Get
        End Property
        ''' <summary>
        ''' Type and Color are free text; this class defines no list of allowed values.
        ''' </summary>
        Private myType As String = ""
        ''' <summary>
        ''' 取得/設定
        ''' </summary>
        Public Property Type() As String
            Set(ByVal Value As String)
                myType = Value
            End Set
            Get
                Return myType
            End Get
        End Property
        Private myColor As String = ""
        Public Property Color() As String
            Set(ByVal Value As String)
                myColor = Value
            End Set
            Get
                Return myColor
            End Get
        End Property
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        Public Function Copy() As CConsumable
            ' Strings are copied as references, which is enough because they are immutable. The
            ' three nested objects go through their own Copy, so the result shares no mutable part
            ' with this object.
            Dim objCopy As New CConsumable
            With objCopy
                .Name = Name
                .CurrentLevel = CurrentLevel.Copy
                .StartDate = StartDate.Copy
                .EndForecast = EndForecast.Copy
                .Type = Type
                .Color = Color
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CConsumable) As Boolean
            With objInfo
                ' Name is compared first, and the checks stop at the first field that differs; a
                ' Nothing argument throws NullReferenceException at this line.
                If (Name.Equals(.Name) = False) Then
                    Return False
                End If
                ' Because the argument is typed, this call resolves to CConsumableCurrentLevel's
                ' own Equals overload rather than Object.Equals, and the same holds for StartDate
                ' and EndForecast below. A nested object set to Nothing on either side throws
                ' NullReferenceException.
                If (CurrentLevel.Equals(.CurrentLevel) = False) Then
                    Return False
                End If
                If (StartDate.Equals(.StartDate) = False) Then
                    Return False
                End If
                If (EndForecast.Equals(.EndForecast) = False) Then
                    Return False
                End If
                If (Type.Equals(.Type) = False) Then
                    Return False
                End If
                If (Color.Equals(.Color) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Two text fields for the remaining level; neither is parsed, so numbers stored here are
    ''' compared as text.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Comsumable")> Public Class CConsumableCurrentLevel
        Private myLevelPer As String = ""
        Public Property LevelPer() As String
            Set(ByVal Value As String)
                myLevelPer = Value
            End Set
            Get
                Return myLevelPer
            End Get
        End Property
        Private myLevelState As String = ""
        Public Property LevelState() As String
            Set(ByVal Value As String)
                myLevelState = Value
            End Set
            Get
                Return myLevelState
            End Get
        End Property
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        Public Function Copy() As CConsumableCurrentLevel
            Dim objCopy As New CConsumableCurrentLevel
            With objCopy
                .LevelPer = LevelPer
                .LevelState = LevelState
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean
            With objInfo
                ' Ordinal text comparison: LevelPer values "50" and "50.0" are unequal even though
                ' they read as the same number.
                If (LevelPer.Equals(.LevelPer) = False) Then
                    Return False
                End If
                If (LevelState.Equals(.LevelState) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Year, month and day are kept as three separate strings with no calendar check, so a missing
    ''' or partial forecast is simply empty or partly empty text.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Comsumable")> Public Class CEndForecast
        Private myYear As String = ""
        Public Property Year() As String
            Set(ByVal Value As String)
                myYear = Value
            End Set
            Get
                Return myYear
            End Get
        End Property
        Private myMonth As String = ""
        Public Property Month() As String
            Set(ByVal Value As String)
                myMonth = Value
            End Set
            Get
                Return myMonth
            End Get
        End Property
        Private myDay As String = ""
        Public Property Day() As String
            Set(ByVal Value As String)
                myDay = Value
            End Set
            Get
                Return myDay
            End Get
        End Property
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        Public Function Copy() As CEndForecast
            ' Copies the three parts; strings are immutable, so the copy is independent.
            Dim objCopy As New CEndForecast
            With objCopy
                .Year = Year
                .Month = Month
                .Day = Day
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CEndForecast) As Boolean
            With objInfo
                ' Each part is compared as exact text, so Month "1" and "01" differ and the two
                ' forecasts are unequal.
                If (Year.Equals(.Year) = False) Then
                    Return False
                End If
                If (Month.Equals(.Month) = False) Then
                    Return False
                End If
                If (Day.Equals(.Day) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
    ''' <summary>
    ''' Has the same fields, defaults, Copy and Equals as CEndForecast. As a separate class it
    ''' serializes under its own XML type name, and a change to one class does not carry over to the
    ''' other.
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.AdminInfo.Comsumable")> Public Class CStartDate
        Private myYear As String = ""
        Public Property Year() As String
            Set(ByVal Value As String)
                myYear = Value
            End Set
            Get
                Return myYear
            End Get
        End Property
        Private myMonth As String = ""
        Public Property Month() As String
            Set(ByVal Value As String)
                myMonth = Value
            End Set
            Get
                Return myMonth
            End Get
        End Property
        Private myDay As String = ""
        Public Property Day() As String
            Set(ByVal Value As String)
                myDay = Value
            End Set
            Get
                Return myDay
            End Get
        End Property
        Public Sub New()
        End Sub
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        Public Function Copy() As CStartDate
            Dim objCopy As New CStartDate
            With objCopy
                .Year = Year
                .Month = Month
                .Day = Day
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' 指定されたオブジェクトの内容と比較します。
        ''' </summary>
        ''' <returns>内容が等しい場合 True それ以外の場合 False</returns>
        Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean
            With objInfo
                ' Exact text comparison of each part in year, month, day order; a Nothing argument
                ' throws NullReferenceException.
                If (Year.Equals(.Year) = False) Then
                    Return False
                End If
                If (Month.Equals(.Month) = False) Then
                    Return False
                End If
                If (Day.Equals(.Day) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
