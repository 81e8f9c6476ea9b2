' Describes automatic tray selection: a string on/off flag that starts as "False", a CEachTray
' object and a priority-tray collection. Copy keeps the flag string and takes Copy results from
' the two nested objects. Equals checks the flag first and then the nested objects through their
' own Equals. Both methods list the same three members, and a member added to one must be added to
' the other for copies to compare equal.
Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CAutoTraySelect

#Region "Member"
        ''' <summary>
        ''' 自動用紙選択(部数別用紙)設定情報
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        ''' <summary>
        ''' 部数別用紙設定情報
        ''' </summary>
        Private myEachTray As New CEachTray
        ''' <summary>
        ''' トレイ優先設定リスト
        ''' </summary>
        Private myPriorityTrayList As New CPriorityTrayCollection

#End Region

#Region "Property"
        ''' <summary>
        ''' 自動用紙選択(部数別用紙)設定情報
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' 部数別用紙設定情報
        ''' </summary>
        Public Property EachTray() As CEachTray
            Get
                Return Me.myEachTray
            End Get
            Set(ByVal Value As CEachTray)
                Me.myEachTray = Value
            End Set
        End Property
        ''' <summary>
        ''' トレイ優先設定リスト
        ''' </summary>
        Public Property PriorityTrayList() As CPriorityTrayCollection
            Get
                Return Me.myPriorityTrayList
            End Get
            Set(ByVal Value As CPriorityTrayCollection)
                Me.myPriorityTrayList = Value
            End Set
        End Property
#End Region

#Region "Method"

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>自身のコピー</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAutoTraySelect
            Dim Info As New CAutoTraySelect
            With Info
                ' The flag is a String, so copying the reference is enough, because strings cannot
                ' be changed in place.
                .Enable = Me.Enable
                ' Nested objects are copied through their Copy methods, so the new instance is not
                ' handed this instance's references.
                .EachTray = Me.EachTray.Copy
                .PriorityTrayList = Me.PriorityTrayList.Copy
            End With
            Return Info

        End Function

        ''' <summary>
        ''' 等しいかどうか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>等しいかどうか</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean

            ' objInfo and every member must be non-Nothing; the first mismatch returns False
            ' without checking the rest.
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If EachTray.Equals(.EachTray) = False Then Return False
                If PriorityTrayList.Equals(.PriorityTrayList) = False Then Return False
            End With
            Return True

        End Function

#End Region

    End Class
End Namespace
