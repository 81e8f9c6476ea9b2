' Holds the Open API application list and the application group list, with copy and equality
' delegated to both lists. The fields have no initializers, so the constructor is what makes them
' non-Nothing; it seeds the application list with one default COpenapiApp and leaves the group
' list empty.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>class contains all setting info for Open API Password </summary>
    Public Class COpenapiAppSetting
        Private myOpenapiAppList As COpenapiAppList
        Private myOpenapiAppGroupList As COpenapiAppGroupList

        ''' <summary>COpenapiAppList details all setting info for Open API Password</summary>
        Public Property OpenapiAppList() As COpenapiAppList
            Get
                Return Me.myOpenapiAppList
            End Get
            Set(ByVal value As COpenapiAppList)
                Me.myOpenapiAppList = value
            End Set
        End Property
        ''' <summary> COpenapiAppGroupList details all setting info for Open API Group Setting</summary>
        Public Property OpenapiAppGroupList() As COpenapiAppGroupList
            Get
                Return Me.myOpenapiAppGroupList
            End Get
            Set(ByVal value As COpenapiAppGroupList)
                Me.myOpenapiAppGroupList = value
            End Set
        End Property

        Public Sub New()
            Me.myOpenapiAppList = New COpenapiAppList()
            Dim openapiApp As New COpenapiApp()
            ' A new object therefore starts with a one-entry application list rather than an empty
            ' one.
            Me.myOpenapiAppList.Add(openapiApp)

            Me.myOpenapiAppGroupList = New COpenapiAppGroupList()
        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenapiAppSetting
            Dim cls As New COpenapiAppSetting
            With cls
                ' The constructor has already placed one default entry in cls; this assignment
                ' replaces that whole list with a copy of this object's list, so the seeded entry
                ' does not appear in the result.
                .OpenapiAppList = Me.OpenapiAppList.Copy
                .OpenapiAppGroupList = Me.OpenapiAppGroupList.Copy()

            End With
            Return cls
        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean
            With objInfo
                ' The group lists are compared only after the application lists match; objInfo
                ' must not be Nothing.
                If (Not Me.OpenapiAppList.Equals(.OpenapiAppList)) Then
                    Return False
                ElseIf (Not Me.OpenapiAppGroupList.Equals(.OpenapiAppGroupList)) Then
                    Return False

                End If
            End With
            Return True
        End Function

    End Class

End Namespace
