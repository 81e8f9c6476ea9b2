' Holds a box creator's user name, creator name and a CCommonTime value, with a deep Copy and a
' content Equals that CBoxInfo's own Copy and Equals call.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common

Namespace Box
    ''' <summary>Box作成者情報クラス</summary>
    <XmlType(Namespace:="DataObjectV61.Device.Box")> _
    Public Class CCreateInf
        ''' <summary>ユーザー名</summary>
        Private myUserName As String
        ''' <summary>作成者情報</summary>
        Private myCreatorName As String
        ''' <summary>時刻情報</summary>
        Private myTime As CCommonTime

        ''' <summary>ユーザー名
        ''' </summary>
        Public Property UserName() As String
            Get
                ' Exported as column 1 of CBoxInfo's package record and matched exactly by
                ' CUserBoxList.ItemByOwner.
                Return myUserName
            End Get
            Set(ByVal Value As String)
                myUserName = Value
            End Set
        End Property
        ''' <summary>作成者情報
        ''' </summary>
        Public Property CreatorName() As String
            Get
                Return myCreatorName
            End Get
            Set(ByVal Value As String)
                myCreatorName = Value
            End Set
        End Property
        ''' <summary>時刻情報
        ''' </summary>
        Public Property Time() As CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal Value As CCommonTime)
                myTime = Value
            End Set
        End Property

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            myUserName = ""
            myCreatorName = ""
            ' The time object is created here so Copy and Equals can call into it without a null
            ' check.
            myTime = New CCommonTime()
        End Sub

        ''' <summary>オブジェクトのコピーを作成する
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        Public Function Copy() As CCreateInf
            Dim obj As New CCreateInf()

            With obj
                .UserName = UserName
                .CreatorName = CreatorName
                ' The time goes through CCommonTime.Copy, so the copy does not share the time
                ' object with the source.
                .Time = Time.Copy()
            End With

            Return obj
        End Function

        ''' <summary>オブジェクトの内容を比べる
        ''' </summary>
        ''' <param name="objInfo">比べるオブジェクト</param>
        ''' <returns>True:オブジェクトの内容が同じ時</returns>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean

            ' Compares in field order, strings ordinally and case-sensitively, returning False at
            ' the first difference; a Nothing objInfo raises NullReferenceException at the first
            ' access.
            With objInfo
                If UserName.Equals(.UserName) = False Then Return False
                If CreatorName.Equals(.CreatorName) = False Then Return False
                If Time.Equals(.Time) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
