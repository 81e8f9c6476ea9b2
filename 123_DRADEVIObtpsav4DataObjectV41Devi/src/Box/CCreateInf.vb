' Holds creation information: a user name, a creator name and a time object, exposed as read/write
' properties so XmlSerializer can read and write it. Copy builds a new instance field by field and
' Equals compares field by field, so a field added to the class needs a line in both.
Namespace Box
    ''' <summary>
    ''' 作成日時情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.Box")> _
    Public Class CCreateInf
        ''' <summary>
        ''' The strings start as "" rather than Nothing, so Equals can call .Equals on them for a
        ''' freshly built instance.
        ''' </summary>
        Private myUserName As String = ""                                'ユーザー名
        Private myCreatorName As String = ""                             '作成者名
        ''' <summary>
        ''' Each instance gets its own time object, and Copy then replaces it with the source's
        ''' copy.
        ''' </summary>
        Private myTime As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CCommonTime '作成日時
        ''' <summary>ユーザー名</summary>
        Public Property UserName() As String
            Get
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        ''' <summary>作成者名</summary>
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property
        ''' <summary>作成日時</summary>
        Public Property Time() As Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As Common.CCommonTime)
                myTime = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' データを複製する
        ''' </summary>
        ''' <returns>複製情報を格納した自身のインスタンス</returns>
        Public Overloads Function Copy() As CCreateInf
            Dim ret As New CCreateInf()
            With ret
                .UserName = Me.UserName             'ユーザー名
                .CreatorName = Me.CreatorName       '作成者名
                ' The time goes through its own Copy instead of sharing the source's reference.
                ' The two strings can be assigned directly because .NET strings are immutable.
                .Time = Me.Time.Copy                '作成日時
            End With
            Return ret
        End Function
        ''' <summary>
        ''' データを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>データが等しい場合、true</returns>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
            ' objInfo must not be Nothing, because its members are read without a check. The
            ' string match is ordinal and case-sensitive, so "Abc" and "abc" differ, and the first
            ' differing field ends the comparison.
            With objInfo
                If Me.UserName.Equals(.UserName) = False Then Return False              'ユーザー名
                If Me.CreatorName.Equals(.CreatorName) = False Then Return False        '作成者名
                If Me.Time.Equals(.Time) = False Then Return False                      '作成日時
            End With
            Return True
        End Function

    End Class
End Namespace
