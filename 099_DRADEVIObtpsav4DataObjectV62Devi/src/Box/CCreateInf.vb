' Records a user name, a creator name and a CCommonTime value for a box and serves as the
' CreateInf part of CBoxInfo. Its UserName is the owner key that CUserBoxList.ItemByOwner matches,
' and it is also written into the package data record. Copy and Equals pass Time on to
' CCommonTime's own Copy and Equals.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' 作成情報オブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV62.Device.Box")>
    Public Class CCreateInf
        ''' <summary>
        ''' ユーザー名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myUserName As String
        ''' <summary>
        ''' 作成者名
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myCreatorName As String
        ''' <summary>
        ''' 作成日時
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myTime As Common.CCommonTime
        ''' <summary>
        ''' ユーザー名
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
        ''' 作成日時
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Time() As Common.CCommonTime
            Get
                Return myTime
            End Get
            Set(ByVal value As Common.CCommonTime)
                myTime = value
            End Set
        End Property
        ''' <summary>
        ''' CCreateInfコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both names start empty and Time is created, so Copy and Equals work on a fresh
            ' instance. ItemByOwner never matches the empty name, because it returns Nothing for
            ' an empty search name before scanning.
            myUserName = ""
            myCreatorName = ""
            myTime = New Common.CCommonTime
        End Sub
        ''' <summary>
        ''' 自クラスの複製を返します
        ''' </summary>
        ''' <returns>複製された自クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCreateInf
            ' The two names are immutable strings and are shared as they are; only Time needs its
            ' own clone.
            Dim clone As CCreateInf = New CCreateInf
            With clone
                .UserName = Me.UserName
                .CreatorName = Me.CreatorName
                ' Time is cloned through its own Copy rather than shared, so the copy chain
                ' started by CBoxInfo.Copy reaches down to the time object.
                .Time = Me.Time.Copy
            End With
            Return clone
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトと自クラスの内容が一致するかを返します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致する場合、True</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCreateInf) As Boolean
            ' objInfo must not be Nothing. UserName and CreatorName are compared as exact,
            ' case-sensitive text, then Time through CCommonTime.Equals, and the first mismatch
            ' returns False.
            With objInfo
                If Not Me.UserName.Equals(.UserName) Then
                    Return False
                End If
                If Not Me.CreatorName.Equals(.CreatorName) Then
                    Return False
                End If
                If Not Me.Time.Equals(.Time) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
