' Records who created a box, as user name and creator name strings plus a CCommonTime, for XML
' serialization inside CBoxInfo. Copy duplicates the time through CCommonTime.Copy so the result
' is independent. Equals checks the two names and then the time, stopping at the first mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Namespace Box
    ''' <summary>
    ''' Box作成情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.Box")> _
    Public Class CCreateInf

        '''<summary>ユーザー名(半角12文字以内)</summary>
        Private myUserName As String = ""
        '''<summary>作成者名(半角12文字以内)</summary>
        Private myCreatorName As String = ""
        '''<summary>作成時間</summary>
        Private myTime As CCommonTime = New CCommonTime()

        '''<summary>ユーザー名(半角12文字以内)</summary>
        Public Property UserName() As String
            Get
                ' CBoxInfo.GetPackageDataRecord writes this value into the BoxOwnerUserName
                ' column, and CUserBoxList.ItemByOwner matches owners against it exactly.
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        '''<summary>作成者名(半角12文字以内)</summary>
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property

        '''<summary>作成時間</summary>
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
        End Property

        '''<summary>
        ''' 複製を作成します。
        ''' </summary>
        ''' <returns>クローン結果</returns>
        Public Function Copy() As CCreateInf
            Dim objInfo As New CCreateInf
            With objInfo
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                ' The time object gets its own copy rather than a shared reference. A Nothing time
                ' makes Copy throw here.
                .Time = Me.Time.Copy
            End With 'objInfo
            Return (objInfo)
        End Function

        '''<summary>
        ''' 等価比較を行います。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等価、False:不一致</returns>
        Public Function Equals(ByVal objInfo As CCreateInf) As Boolean
            ' objInfo must not be Nothing. Both names are compared ordinally and case-sensitively,
            ' and the time comparison is left to CCommonTime.Equals.
            With objInfo
                If Me.UserName.Equals(.UserName) = False Then Return (False)
                If Me.CreatorName.Equals(.CreatorName) = False Then Return (False)
                If Me.Time.Equals(.Time) = False Then Return (False)
            End With 'objInfo
            Return (True)
        End Function
    End Class

End Namespace
