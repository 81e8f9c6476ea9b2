' Holds two lists, an app list and an app group list. Cloning and value comparison are passed on
' to each list's own Copy and Equals. A new instance starts with one default app entry and an
' empty group list.
Namespace AdminSetting.Permanent
Public Class COpenapiAppSetting

#Region "Property(Native)"
    Private myOpenapiAppList As COpenapiAppList
    Public Property OpenapiAppList() As COpenapiAppList
        Get
            Return myOpenapiAppList
        End Get
        Set(ByVal value As COpenapiAppList)
            myOpenapiAppList = value
        End Set
    End Property

    Private myOpenapiAppGroupList As COpenapiAppGroupList
    Public Property OpenapiAppGroupList() As COpenapiAppGroupList
        Get
            Return myOpenapiAppGroupList
        End Get
        Set(ByVal value As COpenapiAppGroupList)
            myOpenapiAppGroupList = value
        End Set
    End Property


#End Region

#Region "Method"
    ''' コンストラクタ.
    Public Sub New()
        ' The app list is seeded with one default app, so a fresh object never has an empty app
        ' list. Copy replaces this list, so the seed is not carried into copies.
        myOpenapiAppList = New COpenapiAppList
        Dim newOpenapiApp As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COpenapiApp = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COpenapiApp
        myOpenapiAppList.Add(newOpenapiApp)
        myOpenapiAppGroupList = New COpenapiAppGroupList
    End Sub
    ''' オブジェクト複製

    Public Function Copy() As COpenapiAppSetting

        ' The constructor already seeds defaults, and the two assignments below overwrite them
        ' with copies of this object's lists.
        Dim objNew As COpenapiAppSetting = New COpenapiAppSetting
        With objNew
            'デバイス設定
            .OpenapiAppList = OpenapiAppList.Copy
            .OpenapiAppGroupList = OpenapiAppGroupList.Copy
        End With
        Return objNew

    End Function
    ''' 等価比較

    Public Overloads Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean

        ' A Nothing argument throws on the first member access. Comparison relies on each list's
        ' own Equals and stops at the first list that differs.
        With objInfo
            'デバイス設定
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
