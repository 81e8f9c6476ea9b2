' Holds a COpenapiAppList and a COpenapiAppGroupList. The constructor seeds the app list with one
' default COpenapiApp and creates a new group list, while Copy and Equals delegate to both lists'
' own Copy and Equals, the app list first.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class COpenapiAppSetting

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


        ''' <summary>
        ''' Unlike the other classes here, these fields are built in the constructor rather than by
        ''' initializers, so every new instance starts with the one COpenapiApp added below in its
        ''' app list.
        ''' </summary>
        Public Sub New()
            myOpenapiAppList = New COpenapiAppList
            Dim clsOpenapiApp As New COpenapiApp
            myOpenapiAppList.Add(clsOpenapiApp)

            myOpenapiAppGroupList = New COpenapiAppGroupList

        End Sub
        Public Function Copy() As COpenapiAppSetting
            Dim getCls As New COpenapiAppSetting

            With getCls
                ' The list seeded by New is replaced here, so the copy's app list is exactly what
                ' OpenapiAppList.Copy returns, without the constructor's default entry added on
                ' top.
                .OpenapiAppList = Me.OpenapiAppList.Copy
                .OpenapiAppGroupList = Me.OpenapiAppGroupList.Copy
            End With

            Return getCls

        End Function
        Public Overloads Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean

            With objInfo
                ' A Nothing objInfo, or either list set to Nothing on this instance, raises
                ' NullReferenceException; the group list is only compared when the app lists
                ' match.
                If Me.OpenapiAppList.Equals(.OpenapiAppList) = False Then
                    Return False
                End If

                If Me.OpenapiAppGroupList.Equals(.OpenapiAppGroupList) = False Then
                    Return False
                End If


                Return True
            End With

        End Function
    End Class

End Namespace
