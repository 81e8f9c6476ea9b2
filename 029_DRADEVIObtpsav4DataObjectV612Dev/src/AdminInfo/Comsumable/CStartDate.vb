' Holds a usage start date as separate year, month and day strings, the same layout as the
' forecast end date but a distinct type. The parts are kept as text, with no date parsing or range
' check. The constructor sets them to empty strings. Copy and Equals depend on that, because they
' call String methods on each part without checking for Nothing.
Namespace AdminInfo.Comsumable

    ''' <summary>
    ''' 使用開始日
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Comsumable")> _
    Public Class CStartDate

#Region "フィールド"

        ''' <summary>
        ''' 年
        ''' </summary>
        Private myYear As String
        ''' <summary>
        ''' 月
        ''' </summary>
        Private myMonth As String
        ''' <summary>
        ''' 日
        ''' </summary>
        Private myDay As String

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' 年の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                ' The year is stored as given. A two-digit year and a four-digit year for the same
                ' date are different values here.
                myYear = Value
            End Set
        End Property

        ''' <summary>
        ''' 月の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property

        ''' <summary>
        ''' 日の取得、設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty parts mean a new instance equals any other new instance and can be copied
            ' without checks for Nothing.
            myYear = ""
            myMonth = ""
            myDay = ""
        End Sub

#End Region

#Region "インスタンスメソッド"

        ''' <summary>
        ''' コピーを作成する
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStartDate
            Dim objCopy As New CStartDate
            With objCopy
                ' Strings are immutable, so assigning the references gives a copy that later
                ' reassignments on either side do not affect.
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較する
        ''' </summary>
        ''' <param name="objInfo">比較用パラメータ</param>
        ''' <returns>True:同値/False:非同値</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStartDate) As Boolean
            ' objInfo must not be Nothing; reading .Year from it would throw
            ' NullReferenceException.
            With objInfo

                ' The checks run year, month, day and stop at the first difference. For example,
                ' Year "24" against Year "2024" returns False without looking at month or day.
                If Me.Year.Equals(.Year) = False Then Return False
                If Me.Month.Equals(.Month) = False Then Return False
                If Me.Day.Equals(.Day) = False Then Return False

            End With
            ' Reached only when all three parts match as exact text.
            Return True
        End Function

#End Region

    End Class

End Namespace
