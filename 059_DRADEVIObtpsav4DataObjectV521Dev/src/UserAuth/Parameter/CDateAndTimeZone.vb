' Holds an hour and a minute as strings in an XML-serializable value object. Copy builds a
' field-for-field duplicate, and Equals compares both fields with ordinal, case-sensitive string
' equality.
Namespace UserAuth.Parameter
''' <summary>
''' 時間クラス（時差）
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.UserAuth.Parameter")> _
Public Class CDateAndTimeZone
#Region "variable"
    ''' <summary>時</summary>
    Private myHour As String 'Never Null
    ''' <summary>分</summary>
    Private myMinute As String 'Never Null
#End Region

#Region "public property"
    ''' <summary>時</summary>
    Public Property Hour() As String
        Get
            Return myHour
        End Get
        Set(ByVal Value As String)
            myHour = Value
        End Set
    End Property
    ''' <summary>分</summary>
    Public Property Minute() As String
        Get
            Return myMinute
        End Get
        Set(ByVal Value As String)
            myMinute = Value
        End Set
    End Property
#End Region

#Region "constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Starting both fields as empty strings lets Copy and Equals call String methods on a
        ' fresh instance, so two new instances compare equal.
        myHour = ""
        myMinute = ""
    End Sub
#End Region

#Region "public methods"
    ''' <summary>
    ''' 複製を作成する
    ''' </summary>
    ''' <returns>複製</returns>
    Public Function Copy() As CDateAndTimeZone
        Dim target As New CDateAndTimeZone
        With target
            .Hour = Hour
            .Minute = Minute
        End With
        Return target
    End Function

    ''' <summary>
    ''' オブジェクトの値比較
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDateAndTimeZone) As Boolean
        ' objInfo is dereferenced without a check, so it must not be Nothing. The comparison stops
        ' at the first differing field: Hour "9" against "09" returns False.
        With objInfo
            If Not Hour.Equals(.Hour) Then Return False
            If Not Minute.Equals(.Minute) Then Return False
        End With
        Return True
    End Function
#End Region
End Class
End Namespace
