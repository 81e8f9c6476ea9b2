' Holds an application list and an application group list. A new instance starts with one default
' Parameter.COpenapiApp entry in the application list and a new group list. Copy and Equals work
' through the two lists' own Copy and Equals.
Option Explicit On
Option Strict On

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' OpenAPIアプリケーション設定
    ''' </summary>
    Public Class COpenapiAppSetting
#Region "Members"
        ''' <summary>OpenApiApp情報</summary>
        Private myOpenapiAppList As COpenapiAppList
        ''' <summary>OpenApiApp設定</summary>
        Private myOpenapiAppGroupList As COpenapiAppGroupList

#End Region

#Region "Constructor"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' The list is created and then receives one default COpenapiApp through Add, so a
            ' freshly built instance does not start with an empty application list.
            myOpenapiAppList = New COpenapiAppList
            Dim roo As New Permanent.Parameter.COpenapiApp
            myOpenapiAppList.Add(roo)
            myOpenapiAppGroupList = New COpenapiAppGroupList
        End Sub
#End Region

#Region "Public Property"
        ''' <summary>OpenApiApp情報</summary>
        Public Property OpenapiAppList() As COpenapiAppList
            Get
                Return myOpenapiAppList
            End Get
            Set(ByVal value As COpenapiAppList)
                myOpenapiAppList = value
            End Set
        End Property

        ''' <summary>OpenApiApp設定</summary>
        Public Property OpenapiAppGroupList() As COpenapiAppGroupList
            Get
                Return myOpenapiAppGroupList
            End Get
            Set(ByVal value As COpenapiAppGroupList)
                myOpenapiAppGroupList = value
            End Set
        End Property
#End Region

#Region "Public Function"
        ''' <summary>コピー作成処理</summary>
        ''' <returns>COpenapiAppSetting</returns>
        Public Function Copy() As COpenapiAppSetting
            Dim ret As New COpenapiAppSetting
            With ret
                ' New has already built a list holding the default entry. That list is discarded
                ' here and replaced by the list's Copy, so the result holds only what that Copy
                ' returns.
                .OpenapiAppList = myOpenapiAppList.Copy
                .OpenapiAppGroupList = myOpenapiAppGroupList.Copy
            End With
            Return ret
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean
            With objInfo
                ' Reads objInfo's private fields directly, which Visual Basic allows within the
                ' same class. objInfo must not be Nothing, and neither list on this side may be
                ' Nothing.
                If myOpenapiAppList.Equals(.myOpenapiAppList) = False Then
                    Return False
                End If
                ' The group lists are compared only after the application lists matched.
                If myOpenapiAppGroupList.Equals(.myOpenapiAppGroupList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
