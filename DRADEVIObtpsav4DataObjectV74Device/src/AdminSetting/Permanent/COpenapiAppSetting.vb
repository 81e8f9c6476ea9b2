' Stores OpenAPI settings as an application list and an application group list, and supports
' copying and comparing them together. A new instance holds one default application and a new
' group list. Copy gives a fresh instance the Copy of each list, and Equals requires both lists'
' Equals calls to return True, checking the application list first.
Namespace AdminSetting.Permanent
'''<summary>
'''OpenAPIAppSettingŔÇëSB
'''</summary>
Public Class COpenapiAppSetting

    ''' <summary>OpenAPIAppList</summary>
    Private myOpenapiAppList As COpenapiAppList

    ''' <summary>OpenAPIGroupList</summary>
    Private myOpenapiAppGroupList As COpenapiAppGroupList

    ''' <summary>OpenAPIAppList</summary>
    Public Property OpenapiAppList() As COpenapiAppList
        Get
            Return myOpenapiAppList
        End Get
        Set(ByVal Value As COpenapiAppList)
            myOpenapiAppList = Value
        End Set
    End Property

    ''' <summary>OpenAPIGroupList</summary>
    Public Property OpenapiAppGroupList() As COpenapiAppGroupList
        Get
            Return myOpenapiAppGroupList
        End Get
        Set(ByVal Value As COpenapiAppGroupList)
            myOpenapiAppGroupList = Value
        End Set
    End Property

    'RFC XOá
    Public Sub New()
        myOpenapiAppList = New COpenapiAppList
        Dim openapiApp As New Parameter.COpenapiApp
        ' Seeding the list means a new setting exposes one application rather than an empty list.
        myOpenapiAppList.Add(openapiApp)
        myOpenapiAppGroupList = New COpenapiAppGroupList
    End Sub

    ''' <summary>
    ''' Ě¸R[s[
    ''' </summary>
    Public Function Copy() As COpenapiAppSetting
        Dim obj As New COpenapiAppSetting
        With obj
            ' obj's own seeded list is overwritten here, so its default application does not
            ' appear in the copy.
            .OpenapiAppList = Me.OpenapiAppList.Copy
            .OpenapiAppGroupList = Me.OpenapiAppGroupList.Copy
        End With
        Return obj
    End Function

    ''' <summary>
    ''' ŰŔČ_ĚăĘmF
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean
        With objInfo

            'OpenAPIAppList
            If Me.OpenapiAppList.Equals(.OpenapiAppList) = False Then
                Return False
            End If


            ''OpenAPIAppGroupList
            If Me.OpenapiAppGroupList.Equals(.OpenapiAppGroupList) = False Then
                Return False
            End If

        End With

        Return True

    End Function

End Class
End Namespace
