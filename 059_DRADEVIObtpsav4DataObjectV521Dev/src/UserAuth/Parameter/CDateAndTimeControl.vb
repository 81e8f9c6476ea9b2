' Pairs a CDateAndTime value with display-type and default-type strings. Copy clones the value
' through CDateAndTime.Copy, and Equals compares the value through CDateAndTime.Equals before
' checking both strings.
Namespace UserAuth.Parameter
''' <summary>
''' 日時クラス
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.UserAuth.Parameter")> _
Public Class CDateAndTimeControl
#Region "variable"
    ''' <summary>日付時刻</summary>
    Private myValue As CDateAndTime
    ''' <summary>表示タイプ</summary>
    Private myDisplyType As String
    ''' <summary>デフォルトタイプ</summary>
    Private myDefaultType As String
#End Region

#Region "public property"
    ''' <summary>日付時刻</summary>
    Public Property Value() As CDateAndTime
        Get
            Return myValue
        End Get
        Set(ByVal Value As CDateAndTime)
            myValue = Value
        End Set
    End Property
    ''' <summary>表示タイプ</summary>
    Public Property DisplyType() As String
        Get
            Return myDisplyType
        End Get
        Set(ByVal Value As String)
            myDisplyType = Value
        End Set
    End Property
    ''' <summary>デフォルトタイプ</summary>
    Public Property DefaultType() As String
        Get
            Return myDefaultType
        End Get
        Set(ByVal Value As String)
            myDefaultType = Value
        End Set
    End Property
#End Region

#Region "constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' The value is created here so that Copy and Equals can call into it without a Nothing
        ' check. The two type strings start empty and are not checked against any list.
        myValue = New CDateAndTime()
        myDisplyType = ""
        myDefaultType = ""
    End Sub
#End Region

#Region "public methods"
    ''' <summary>
    ''' 複製を作成する
    ''' </summary>
    ''' <returns>複製</returns>
    Public Function Copy() As CDateAndTimeControl
        Dim target As New CDateAndTimeControl
        With target
            ' Only Value needs its own Copy; the type strings are immutable and are assigned
            ' directly.
            .Value = Value.Copy
            .DisplyType = DisplyType
            .DefaultType = DefaultType
        End With
        Return target
    End Function

    ''' <summary>
    ''' オブジェクトの値比較
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDateAndTimeControl) As Boolean
        With objInfo
            ' A difference anywhere inside the date, including its time zone, returns False here
            ' before the type strings are looked at. Both type strings then compare ordinally and
            ' case-sensitively.
            If Not Value.Equals(.Value) Then Return False
            If Not DisplyType.Equals(.DisplyType) Then Return False
            If Not DefaultType.Equals(.DefaultType) Then Return False
        End With
        Return True
    End Function
#End Region
End Class
End Namespace
