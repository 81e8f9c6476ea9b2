' Describes one consumable supply: a name, type and color as text, plus three small value classes
' for its remaining level, the date it started being used and the forecast date it runs out. All
' four classes keep every value as a string, including the level and the year, month and day
' parts, and none of them parse or validate what they hold. Each class offers Copy, which builds a
' new instance field by field, and a typed Equals, which compares fields in declaration order and
' returns False at the first mismatch. CConsumable delegates to the three nested classes for both
' operations, so a copy of it shares no mutable object with the original.
Imports System.Xml.Serialization

Namespace AdminInfo.Comsumable

#Region "CConsumable Class"
    ''' <summary>
    ''' 消耗品の情報クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Comsumable")> _
    Public Class CConsumable

#Region "Field"
        ''' <summary>消耗品の名前</summary>
        ''' <remarks>消耗品の名前</remarks>
        Private myName As String = ""
        ''' <summary>消耗品の使用具合</summary>
        ''' <remarks>消耗品の使用具合</remarks>
        Private myCurrentLevel As New CConsumableCurrentLevel
        ''' <summary>消耗品の開始使用日時</summary>
        ''' <remarks>消耗品の開始使用日時</remarks>
        Private myStartDate As New CStartDate
        ''' <summary>消耗品がなくなる日時</summary>
        ''' <remarks>消耗品がなくなる日時</remarks>
        Private myEndForecast As New CEndForecast
        ''' <summary>消耗品の種類</summary>
        ''' <remarks>消耗品の種類</remarks>
        Private myType As String = ""
        ''' <summary>消耗品の色</summary>
        ''' <remarks>消耗品の色</remarks>
        Private myColor As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' 消耗品の名前
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' Remaining level as a CConsumableCurrentLevel. It starts as an empty instance rather than
        ''' Nothing, and Copy and Equals on CConsumable call into it directly, so setting it to
        ''' Nothing makes both of them throw.
        ''' </summary>
        Public Property CurrentLevel() As CConsumableCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal value As CConsumableCurrentLevel)
                myCurrentLevel = value
            End Set
        End Property

        ''' <summary>
        ''' 消耗品の開始使用日時
        ''' </summary>
        Public Property StartDate() As CStartDate
            Get
                Return myStartDate
            End Get
            Set(ByVal value As CStartDate)
                myStartDate = value
            End Set
        End Property

        ''' <summary>
        ''' 消耗品がなくなる日時
        ''' </summary>
        Public Property EndForecast() As CEndForecast
            Get
                Return myEndForecast
            End Get
            Set(ByVal value As CEndForecast)
                myEndForecast = value
            End Set
        End Property

        ''' <summary>
        ''' Consumable type as free text; Equals compares it with ordinal, case-sensitive
        ''' String.Equals, so two values must match exactly.
        ''' </summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' Color as free text, kept separate from Type and compared in the same exact way.
        ''' </summary>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal value As String)
                myColor = value
            End Set
        End Property

#End Region

#Region "Method"

#Region "Copy"
        ''' <summary>
        ''' インスタンスは複製する処理を持つメソッドです
        ''' </summary>
        ''' <returns>インスタンスの複製</returns>
        Public Function Copy() As CConsumable

            ' The default child objects created by this constructor are replaced below, so the
            ' copy ends up holding fresh instances produced by the children's own Copy methods.
            Dim resCopy As New CConsumable

            With resCopy

                .Name = Me.Name
                ' The three nested objects are copied through their Copy methods rather than
                ' assigned, so editing the copy's CurrentLevel.LevelPer, for example, leaves the
                ' original's level unchanged.
                .CurrentLevel = Me.CurrentLevel.Copy
                .StartDate = Me.StartDate.Copy
                .EndForecast = Me.EndForecast.Copy
                .Type = Me.Type
                .Color = Me.Color

            End With

            Return resCopy
        End Function
#End Region

#Region "Compare"
        ''' <summary>
        ''' インスタンスの各プロパティの内容を比較する処理を持つメソッドです
        ''' </summary>
        ''' <param name="objInfo">インスタンス</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CConsumable) As Boolean

            ' No Nothing check is made on the argument; Equals(Nothing) raises
            ' NullReferenceException on the first field read.
            With objInfo

                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If

                ' Nested objects are compared by their own typed Equals, which compares their
                ' string fields, so two consumables with separately built but identical level
                ' objects are equal.
                If Not Me.CurrentLevel.Equals(.CurrentLevel) Then
                    Return False
                End If

                ' Date parts compare as text, so a start month of "3" does not equal "03" even
                ' though both name the same month.
                If Not Me.StartDate.Equals(.StartDate) Then
                    Return False
                End If

                If Not Me.EndForecast.Equals(.EndForecast) Then
                    Return False
                End If

                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If

                If Not Me.Color.Equals(.Color) Then
                    Return False
                End If

            End With

            ' Reached only when all six fields matched. This typed overload does not override
            ' Object.Equals(Object).
            Return True
        End Function
#End Region

#End Region

    End Class
#End Region

#Region "CConsumableCurrentLevel Class"
    ''' <summary>
    ''' 消耗品の使用具合クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Comsumable")> _
    Public Class CConsumableCurrentLevel

#Region "Field"
        ''' <summary>消耗品の残量</summary>
        Private myLevelPer As String = ""
        ''' <summary>消耗品の残量状態</summary>
        Private myLevelState As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' Remaining amount held as text with no numeric conversion, so "50" and "50.0" are
        ''' different values to Equals.
        ''' </summary>
        Public Property LevelPer() As String
            Get
                Return myLevelPer
            End Get
            Set(ByVal value As String)
                myLevelPer = value
            End Set
        End Property

        ''' <summary>
        ''' Remaining-amount state as free text, independent of LevelPer; nothing keeps the two
        ''' consistent with each other.
        ''' </summary>
        Public Property LevelState() As String
            Get
                Return myLevelState
            End Get
            Set(ByVal value As String)
                myLevelState = value
            End Set
        End Property
#End Region

#Region "Method"

#Region "Copy"
        ''' <summary>
        ''' インスタンスは複製する処理を持つメソッドです
        ''' </summary>
        ''' <returns>インスタンスの複製</returns>
        Public Function Copy() As CConsumableCurrentLevel

            ' Both fields are strings, so copying the references yields a fully independent
            ' object.
            Dim resCopy As New CConsumableCurrentLevel

            With resCopy

                .LevelPer = Me.LevelPer
                .LevelState = Me.LevelState

            End With

            Return resCopy
        End Function
#End Region

#Region "Compare"
        ''' <summary>
        ''' インスタンスの各プロパティの内容を比較する処理を持つメソッドです
        ''' </summary>
        ''' <param name="objInfo">インスタンス</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CConsumableCurrentLevel) As Boolean

            With objInfo

                ' Ordinal comparison; a LevelPer set to Nothing on this instance raises
                ' NullReferenceException here, while Nothing on the argument just gives False.
                If Not Me.LevelPer.Equals(.LevelPer) Then
                    Return False
                End If

                If Not Me.LevelState.Equals(.LevelState) Then
                    Return False
                End If

            End With

            ' True only when both the amount and the state text match exactly.
            Return True
        End Function
#End Region

#End Region

    End Class
#End Region

#Region "CEndForecast Class"
    ''' <summary>
    ''' 消耗品がなくなる日付の情報クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Comsumable")> _
    Public Class CEndForecast

#Region "Field"
        ''' <summary>年</summary>
        ''' <remarks>年</remarks>
        Private myYear As String = ""
        ''' <summary>月</summary>
        ''' <remarks>月</remarks>
        Private myMonth As String = ""
        ''' <summary>日</summary>
        ''' <remarks>日</remarks>
        Private myDay As String = ""
#End Region

#Region "Property"
        ''' <summary>
        ''' 年
        ''' </summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        ''' <summary>
        ''' 月
        ''' </summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        ''' <summary>
        ''' 日
        ''' </summary>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property
#End Region

#Region "Method"

#Region "Copy"
        ''' <summary>
        ''' インスタンスは複製する処理を持つメソッドです
        ''' </summary>
        ''' <returns>インスタンスの複製</returns>
        Public Function Copy() As CEndForecast

            ' Year, month and day are copied as three separate strings; no date value is built, so
            ' an impossible combination is carried into the copy unchanged.
            Dim resCopy As New CEndForecast

            With resCopy

                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day

            End With

            Return resCopy
        End Function
#End Region

#Region "Compare"
        ''' <summary>
        ''' インスタンスの各プロパティの内容を比較する処理を持つメソッドです
        ''' </summary>
        ''' <param name="objInfo">インスタンス</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CEndForecast) As Boolean

            With objInfo

                ' Parts are compared independently in year, month, day order; any textual
                ' difference, such as a leading zero, makes the forecasts unequal.
                If Not Me.Year.Equals(.Year) Then
                    Return False
                End If

                If Not Me.Month.Equals(.Month) Then
                    Return False
                End If

                If Not Me.Day.Equals(.Day) Then
                    Return False
                End If

            End With

            ' True only when all three parts match as text.
            Return True
        End Function
#End Region

#End Region

    End Class
#End Region

#Region "CStartDate Class"
    ''' <summary>
    ''' 消耗品の開始使用日付の情報クラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

#Region "Field"
        ''' <summary>年</summary>
        ''' <remarks>年</remarks>
        Private myYear As String = ""
        ''' <summary>月</summary>
        ''' <remarks>月</remarks>
        Private myMonth As String = ""
        ''' <summary>日</summary>
        ''' <remarks>日</remarks>
        Private myDay As String = ""
#End Region

#Region "Property"

        ''' <summary>
        ''' 年
        ''' </summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property

        ''' <summary>
        ''' 月
        ''' </summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property

        ''' <summary>
        ''' 日
        ''' </summary>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property
#End Region

#Region "Method"

#Region "Copy"
        ''' <summary>
        ''' インスタンスは複製する処理を持つメソッドです
        ''' </summary>
        ''' <returns>インスタンスの複製</returns>
        Public Function Copy() As CStartDate

            ' Copying works as in CEndForecast: three string assignments give an independent
            ' object.
            Dim resCopy As New CStartDate

            With resCopy

                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day

            End With

            Return resCopy
        End Function
#End Region

#Region "Compare"
        ''' <summary>
        ''' インスタンスの各プロパティの内容を比較する処理を持つメソッドです
        ''' </summary>
        ''' <param name="objInfo">インスタンス</param>
        ''' <returns>True/False</returns>
        Public Function Equals(ByVal objInfo As CStartDate) As Boolean

            With objInfo

                ' Ordinal text comparison, part by part, stopping at the first differing part;
                ' month "1" against "01" returns False.
                If Not Me.Year.Equals(.Year) Then
                    Return False
                End If

                If Not Me.Month.Equals(.Month) Then
                    Return False
                End If

                If Not Me.Day.Equals(.Day) Then
                    Return False
                End If

            End With

            ' True only when year, month and day all match as text.
            Return True
        End Function
#End Region

#End Region

    End Class
#End Region

End Namespace
