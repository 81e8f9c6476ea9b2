' Holds an app list and an app-group list that are read from the permanent settings, and gives
' them whole-object copy and comparison. The constructor prepares both lists. Copy and Equals then
' hand each list to that list's own Copy or Equals, in a fixed order: apps first, then groups.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>Openapiアプリ設定データクラス</summary>
    ''' <remarks>permanent.xmlの情報を保持する</remarks>
    Public Class COpenapiAppSetting

#Region "Private変数"

        ' Openapiアプリリストデータ
        Private myOpenapiAppList As COpenapiAppList

        ' Openapiアプリグループリストデータ
        Private myOpenapiAppGroupList As COpenapiAppGroupList

#End Region

#Region "Publicプロパティ"

        ''' <summary>Openapiアプリリストデータ</summary>
        Public Property OpenapiAppList() As COpenapiAppList
            Get
                Return myOpenapiAppList
            End Get
            Set(ByVal Value As COpenapiAppList)
                myOpenapiAppList = Value
            End Set
        End Property

        ''' <summary>Openapiアプリグループリストデータ</summary>
        Public Property OpenapiAppGroupList() As COpenapiAppGroupList
            Get
                Return myOpenapiAppGroupList
            End Get
            Set(ByVal Value As COpenapiAppGroupList)
                myOpenapiAppGroupList = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ"
        ''' <summary>Openapiアプリ設定データクラス コンストラクタ</summary>
        Public Sub New()
            ' The app list is seeded with one default COpenapiApp, so a fresh setting behaves as a
            ' one-app list. The group list starts empty.
            myOpenapiAppList = New COpenapiAppList()
            Dim Openapiapp As New COpenapiApp()
            myOpenapiAppList.Add(Openapiapp)

            myOpenapiAppGroupList = New COpenapiAppGroupList()

        End Sub
#End Region

#Region "Publicメソッド"
        ''' <summary>インスタンス生成</summary>
        Public Function Copy() As COpenapiAppSetting
            ' The new instance's constructor seeds its own one-app list first. Assigning the
            ' copied lists below replaces that seed, so the result holds exactly the source's apps
            ' and groups.
            Dim copyInstance As New COpenapiAppSetting
            With copyInstance
                .OpenapiAppList = Me.OpenapiAppList.Copy()
                .OpenapiAppGroupList = Me.OpenapiAppGroupList.Copy()
            End With
            Return copyInstance
        End Function

        ''' <summary>
        ''' Apps are compared before groups, and the method returns False at the first mismatch. How
        ''' items are matched is left to the list classes.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean

            With objInfo
                If Not OpenapiAppList.Equals(.OpenapiAppList) Then
                    Return False
                End If

                If Not OpenapiAppGroupList.Equals(.OpenapiAppGroupList) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
