' Holds the list of OpenAPI applications and the list of application groups, both built in the
' constructor. The constructor also passes one default-constructed COpenapiApp to the application
' list's Add. Copy and Equals delegate to the two lists' own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports ex = DRADEVIO.bt.psa.v4.Exception.ExceptionManager

Namespace AdminSetting.Permanent
    Public Class COpenapiAppSetting

        ''' <summary>
        ''' These fields have no initializers, so they are set only by the constructor or by the
        ''' setters.
        ''' </summary>
        Private myOpenapiAppList As COpenapiAppList
        Private myOpenapiAppGroupList As COpenapiAppGroupList

        Public Property OpenapiAppList() As COpenapiAppList
            Get
                Return Me.myOpenapiAppList
            End Get
            Set(ByVal value As COpenapiAppList)
                Me.myOpenapiAppList = value
            End Set
        End Property
        Public Property OpenapiAppGroupList() As COpenapiAppGroupList
            Get
                Return Me.myOpenapiAppGroupList
            End Get
            Set(ByVal value As COpenapiAppGroupList)
                Me.myOpenapiAppGroupList = value
            End Set
        End Property

        Public Sub New()
            Me.myOpenapiAppList = New COpenapiAppList
            'OpenAPIアプリケーション情報にダミーのデータを作成する
            Dim info As New COpenapiApp
            ' Every new instance gets this entry, including the one built inside Copy. There, the
            ' whole list is replaced by the source's copy straight afterward.
            myOpenapiAppList.Add(info)
            Me.myOpenapiAppGroupList = New COpenapiAppGroupList

        End Sub

        ''' <summary>
        ''' オブジェクトの値をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenapiAppSetting
            '初期化
            Dim myObject As New COpenapiAppSetting

            '自己のコピーを作成する。
            With myObject
                ' The list that New built, with its default entry, is discarded here, so the
                ' copy's applications come only from this instance's list.
                .OpenapiAppList = Me.OpenapiAppList.Copy
                .OpenapiAppGroupList = Me.OpenapiAppGroupList.Copy
            End With
            Return myObject
        End Function

        ''' <summary>
        ''' このオブジェクトと指定されたオブジェクトが同一かどうか
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>true:同一 false:異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean

            ' objInfo must not be Nothing. The application list is compared before the group list.
            Dim myObject As COpenapiAppSetting = objInfo
            With myObject
                If Me.OpenapiAppList.Equals(.OpenapiAppList) = False Then
                    Return False
                End If
                If Me.OpenapiAppGroupList.Equals(.OpenapiAppGroupList) = False Then
                    Return False
                End If

            End With
            Return True

        End Function


    End Class
End Namespace
