' Holds an app list and an app group list. A new instance starts with one default COpenapiApp in
' the app list and an empty group list. Copy and Equals hand the work to each list's own methods.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class COpenapiAppSetting
        Private myOpenapiAppList As COpenapiAppList
        Private myOpenapiAppGroupList As COpenapiAppGroupList

#Region "プロパティ"
        Public Property OpenapiAppList() As COpenapiAppList
            Get
                Return myOpenapiAppList
            End Get
            Set(ByVal value As COpenapiAppList)
                myOpenapiAppList = value
            End Set
        End Property

        Public Property OpenapiAppGroupList() As COpenapiAppGroupList
            Get
                Return myOpenapiAppGroupList
            End Get
            Set(ByVal value As COpenapiAppGroupList)
                myOpenapiAppGroupList = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' The app list is seeded with one default entry, so Count is 1 on a fresh instance, while
        ''' the group list starts empty.
        ''' </summary>
        Public Sub New()
            myOpenapiAppList = New COpenapiAppList
            Dim info As New COpenapiApp
            myOpenapiAppList.Add(info)

            myOpenapiAppGroupList = New COpenapiAppGroupList
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' The seeded entry in the new instance is discarded, because the whole list is replaced by
        ''' this list's Copy, so the copy holds exactly this instance's entries.
        ''' </summary>
        Public Function Copy() As COpenapiAppSetting
            Dim ret As New COpenapiAppSetting

            With ret
                .OpenapiAppList = OpenapiAppList.Copy()
                .OpenapiAppGroupList = OpenapiAppGroupList.Copy()
            End With

            Return ret
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The app list is compared before the group list.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean
            Dim target As COpenapiAppSetting = objInfo

            If Not Me.OpenapiAppList.Equals(target.OpenapiAppList) Then Return False
            If Not Me.OpenapiAppGroupList.Equals(target.OpenapiAppGroupList) Then Return False

            Return True
        End Function
#End Region

    End Class
End Namespace
