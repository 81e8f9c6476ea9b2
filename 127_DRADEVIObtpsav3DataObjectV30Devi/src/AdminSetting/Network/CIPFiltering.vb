' Groups IP filtering settings into two nested objects, Parameter.CAdmission and
' Parameter.CRejection, and holds no other fields.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    'DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
Public Class CIPFiltering
        Private myAdmission As New Parameter.CAdmission
        Private myRejection As New Parameter.CRejection
        Public Property Admission() As Parameter.CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal Value As Parameter.CAdmission)
                myAdmission = Value
            End Set
        End Property

        Public Property Rejection() As Parameter.CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal Value As Parameter.CRejection)
                myRejection = Value
            End Set
        End Property

        ''' <summary>
        ''' Copies both objects through their own Copy methods instead of sharing the source's
        ''' references.
        ''' </summary>
        Public Function Copy() As CIPFiltering
            Dim fil As New CIPFiltering
            With fil
                .Admission = Admission.Copy()
                .Rejection = Rejection.Copy()
            End With
            Return fil
        End Function

        ''' <summary>
        ''' Admission is compared first. The rejection settings are checked only when
        ''' CAdmission.Equals reports a match.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            With objInfo
                If Not Admission.Equals(.Admission) Then Return False
                If Not Rejection.Equals(.Rejection) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
