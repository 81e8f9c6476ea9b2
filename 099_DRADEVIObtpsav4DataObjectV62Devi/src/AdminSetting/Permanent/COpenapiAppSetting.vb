Namespace AdminSetting.Permanent
Public Class COpenapiAppSetting
#Region "Variable Declaration"
    Private myOpenapiAppList As COpenapiAppList
    Private myOpenapiAppGroupList As COpenapiAppGroupList
#End Region

#Region "Property"
    Public Property OpenapiAppList() As COpenapiAppList
        Get
            Return myOpenapiAppList
        End Get
        Set(ByVal Value As COpenapiAppList)
            myOpenapiAppList = Value
        End Set
    End Property

    Public Property OpenapiAppGroupList() As COpenapiAppGroupList
        Get
            Return myOpenapiAppGroupList
        End Get
        Set(ByVal Value As COpenapiAppGroupList)
            myOpenapiAppGroupList = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    ''' <summary>
    ''' A new instance already holds one default COpenapiApp in its app list, and nothing is added
    ''' to the group list here. Code that adds to, or compares against, a fresh instance sees that
    ''' default entry.
    ''' </summary>
    Public Sub New()
        myOpenapiAppList = New COpenapiAppList
        Dim oOpenapiApp As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COpenapiApp
        myOpenapiAppList.Add(oOpenapiApp)

        myOpenapiAppGroupList = New COpenapiAppGroupList
    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' Method Name:Copy
    ''' This function is used to copy the Import-Openapi Application information in the 
    ''' entity object (COpenapiAppSetting) 
    ''' </summary>
    ''' <returns>Returns the Import-OpenapiApplication object</returns>
    ''' <remarks></remarks>
    Public Function Copy() As COpenapiAppSetting
        ' The default entry created by New is discarded when both lists are replaced below, so the
        ' copy holds only what this instance's lists copy to.
        Dim oOpenapiAppSetting As New COpenapiAppSetting
        With oOpenapiAppSetting
            .OpenapiAppList = Me.OpenapiAppList.Copy
            .OpenapiAppGroupList = Me.OpenapiAppGroupList.Copy
        End With
        Return oOpenapiAppSetting
    End Function

    ''' <summary>
    ''' method name:Equals
    ''' This method is used to check whether the Import-OpenappApplication information in the list 
    ''' assigned to this instance is equal to objInfo
    ''' </summary>
    ''' <param name="objInfo">object</param>
    ''' <returns>Returns true if both import-Openapi Application information is same 
    ''' else false</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean
        ' objInfo must not be Nothing. The app list is compared before the group list.
        With objInfo
            If Me.OpenapiAppList.Equals(.OpenapiAppList) = False Then
                Return False
            End If

            If Me.OpenapiAppGroupList.Equals(.OpenapiAppGroupList) = False Then
                Return False
            End If
        End With

        Return True
    End Function
#End Region
End Class
End Namespace
