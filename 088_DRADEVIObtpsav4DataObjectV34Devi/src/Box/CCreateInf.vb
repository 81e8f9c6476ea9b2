' Records who created a box, under two name fields, and when, using CCommonTime from the Common
' namespace imported here. Copy and Equals handle the two strings directly and pass the time to
' CCommonTime's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace Box
''' <summary>
''' CreateInfに関するクラス
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV34.Device.Box")> _
Public Class CCreateInf
    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Private myUserName As String = ""
    Private myCreatorName As String = ""
    ''' <summary>
    ''' A time object exists from construction, so Copy can call Time.Copy even on a new instance.
    ''' </summary>
    Private myTime As New CCommonTime

    Public Property UserName() As String
        Get
            Return myUserName
        End Get
        Set(ByVal Value As String)
            myUserName = Value
        End Set
    End Property

    Public Property CreatorName() As String
        Get
            Return myCreatorName
        End Get
        Set(ByVal Value As String)
            myCreatorName = Value
        End Set
    End Property

    Public Property Time() As CCommonTime
        Get
            Return myTime
        End Get
        Set(ByVal Value As CCommonTime)
            myTime = Value
        End Set
    End Property

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    Public Function Copy() As CCreateInf
        Dim objInfo As New CCreateInf
        With objInfo
            .UserName = Me.UserName
            .CreatorName = Me.CreatorName
            ' The time goes through CCommonTime.Copy, so the new record is not given this record's
            ' time object.
            .Time = Me.Time.Copy()
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較関数
    ''' </summary>
    ''' <param name="objInfo">比較オブジェクト</param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CCreateInf) As Boolean
        With objInfo
            If Me.UserName.Equals(.UserName) = False Then Return False
            If Me.CreatorName.Equals(.CreatorName) = False Then Return False
            ' UserName, which CUserBoxList.ItemByOwner searches on, is compared first. The time is
            ' compared only once both names match.
            If Me.Time.Equals(.Time) = False Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
