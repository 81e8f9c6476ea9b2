' Wraps one licence-reference group list as an XML-serializable settings node. Copy and Equals
' hand the work to the list's own Copy and Equals.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CReferLicenceSetting
        Public Sub New()

        End Sub

        Private myReferLicenceGroupList As New CReferLicenceGroupList

        Public Property ReferLicenceGroupList() As CReferLicenceGroupList
            Get
                Return Me.myReferLicenceGroupList
            End Get
            Set(ByVal value As CReferLicenceGroupList)
                Me.myReferLicenceGroupList = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a fresh instance and puts in it whatever the list's Copy returns. The current
        ''' list must not be Nothing.
        ''' </summary>
        Public Function Copy() As CReferLicenceSetting
            Dim outPut As New CReferLicenceSetting
            With outPut
                .ReferLicenceGroupList = Me.ReferLicenceGroupList.Copy
            End With
            Return outPut
        End Function

        ''' <summary>
        ''' This overloads Object.Equals rather than overriding it, so it only runs when the
        ''' argument is typed as CReferLicenceSetting. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CReferLicenceSetting) As Boolean
            With objInfo
                If Me.ReferLicenceGroupList.Equals(.ReferLicenceGroupList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
