' Records who owns a box, who created it and when, and sits inside CBoxInfo as CreateInf.
' GetPackageDataRecord writes the owner user name to the owner column, and
' CUserBoxList.ItemByOwner matches on it. Copy duplicates the time through CCommonTime's Copy, so
' clones share no time object. Equals checks owner, creator and time in that order.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace Box

    ''' <summary>
    ''' ボックス作成情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.Box")> _
    Public Class CCreateInf

        ''' <summary>
        ''' Starts empty. ItemByOwner compares the requested name against this value ordinally, with
        ''' case counting.
        ''' </summary>
        Private myUserName As String = ""                       '所有者ユーザー名
        Private myCreatorName As String = ""                    '作成者名
        ''' <summary>
        ''' Each instance owns its own time object, which Copy duplicates instead of sharing.
        ''' </summary>
        Private myTime As New CCommonTime                       '作成時刻

        ''' <summary>
        ''' 所有者ユーザー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal value As String)
                myUserName = value
            End Set
        End Property

        ''' <summary>
        ''' 作成者名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal value As String)
                myCreatorName = value
            End Set
        End Property

        ''' <summary>
        ''' 作成時刻
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal value As CCommonTime)
                myTime = value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' ボックス作成情報複製関数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCreateInf
            Dim objInfo As New CCreateInf
            With objInfo
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                .Time = Me.Time.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' ボックス作成情報一致比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCreateInf) As Boolean
            ' The first mismatch returns False. Both names compare ordinally and case-sensitively,
            ' and the time is compared through CCommonTime.Equals.
            With objInfo
                If Me.UserName.Equals(.UserName) = False Then Return False
                If Me.CreatorName.Equals(.CreatorName) = False Then Return False
                If Me.Time.Equals(.Time) = False Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
