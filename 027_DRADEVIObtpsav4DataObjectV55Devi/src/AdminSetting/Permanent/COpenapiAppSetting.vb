' Holds the permanent list of registered applications together with the list of application
' groups. A new instance adds one default application entry to its app list and builds a new group
' list. Copy and Equals hand each list to that list's own Copy and Equals.
Imports System

Imports DRADEVIO.bt.psa.v4.CommLib.Common
Imports DRADEVIO.bt.psa.v4.CommLib.Common.Log

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace AdminSetting.Permanent
''' <summary>
''' Register to 'Applications' permanent information
''' </summary>
''' <remarks></remarks>
Public Class COpenapiAppSetting


#Region "New and Copy and Equals"

    Public Sub New()
        Me.myOpenapiAppList = New COpenapiAppList
        Dim App As Parameter.COpenapiApp = New Parameter.COpenapiApp()
        Me.myOpenapiAppList.Add(App)

        Me.myOpenapiAppGroupList = New COpenapiAppGroupList
    End Sub

    Public Function Copy() As COpenapiAppSetting
        Dim objSet As New COpenapiAppSetting

        With objSet
            ' This replaces the list the constructor built, so its default entry does not carry
            ' into the copy unless it is also in this instance's list.
            .OpenapiAppList = Me.OpenapiAppList.Copy()

            .OpenapiAppGroupList = Me.OpenapiAppGroupList.Copy()

        End With
        Return objSet
    End Function

    ''' <summary>
    ''' Compares the app list before the group list and returns False at the first list that
    ''' differs; objInfo must not be Nothing.
    ''' </summary>
    Public Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean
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

#Region "Properties"

    ''' <summary>
    ''' OpenapiApp setting.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>    
    Public Property OpenapiAppList() As COpenapiAppList
        Get
            Return Me.myOpenapiAppList
        End Get
        Set(ByVal value As COpenapiAppList)
            Me.myOpenapiAppList = value
        End Set
    End Property

    Private myOpenapiAppList As COpenapiAppList

    ''' <summary>
    ''' OpenapiApp Group setting.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>    
    Public Property OpenapiAppGroupList() As COpenapiAppGroupList
        Get
            Return Me.myOpenapiAppGroupList
        End Get
        Set(ByVal value As COpenapiAppGroupList)
            Me.myOpenapiAppGroupList = value
        End Set
    End Property

    Private myOpenapiAppGroupList As COpenapiAppGroupList

#End Region
End Class
End Namespace
