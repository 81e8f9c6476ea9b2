' Records who made a box: an account name, a display name and a CCommonTime registration time. The
' constructor fills all three, so Copy and Equals can call members on them directly. Copy returns
' a new instance. Equals compares the three fields in declaration order and stops at the first
' difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Box

    ''' <summary>
    ''' 作成者情報
    ''' </summary>
    ''' <remarks>第19版として作成</remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Box")> _
    Public Class CCreateInf

        'メンバ宣言
        ''' <summary>
        ''' 作成者アカウント
        ''' </summary>
        ''' <remarks></remarks>
        Private myUserName As String
        Public Property UserName() As String
            Get
                UserName = myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property

        ''' <summary>
        ''' 作成者名
        ''' </summary>
        ''' <remarks></remarks>
        Private myCreatorName As String
        Public Property CreatorName() As String
            Get
                CreatorName = myCreatorName
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property

        ''' <summary>
        ''' 作成者登録年月日
        ''' </summary>
        ''' <remarks></remarks>
        Private myTime As CCommonTime
        Public Property Time() As CCommonTime
            Get
                Time = myTime
            End Get
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings and a new CCommonTime keep UserName.Equals and Time.Copy from running
            ' on Nothing. Assigning Nothing to any property later would make Copy or Equals throw.
            myUserName = ""
            myCreatorName = ""
            myTime = New CCommonTime()
        End Sub

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCreateInf
            Dim _retInst As New CCreateInf
            With _retInst
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                ' The strings can be shared because .NET strings are immutable. The time is passed
                ' through CCommonTime.Copy instead of handing over the same reference.
                .Time = Me.Time.Copy
            End With
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
            ' objInfo must not be Nothing. Text fields are compared by ordinal, case-sensitive
            ' String.Equals, so "abc" and "ABC" differ. The time comparison is whatever
            ' CCommonTime.Equals defines.
            With objInfo
                If Not Me.UserName.Equals(.UserName) Then Return False
                If Not Me.CreatorName.Equals(.CreatorName) Then Return False
                If Not Me.Time.Equals(.Time) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
