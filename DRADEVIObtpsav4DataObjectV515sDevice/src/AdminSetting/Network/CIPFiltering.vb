' Pairs a Parameter.CAdmission and a Parameter.CRejection as one serializable object of XML type
' Filtering. Both are created with the instance. Copy rebuilds the pair from each member's Copy,
' and Equals is True only when both members' Equals report a match.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="Filtering")> _
    Public Class CIPFiltering

#Region "Declarations"

        Private myAdmission As New Parameter.CAdmission
        Private myRejection As New Parameter.CRejection

#End Region

#Region "Properties"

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

#End Region

#Region "Constractor"

        Public Sub New()
        End Sub

#End Region

#Region "Methods"

        Public Function Copy() As CIPFiltering
            Dim objCopy As New CIPFiltering
            With objCopy
                .Admission = Me.Admission.Copy
                .Rejection = Me.Rejection.Copy
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' A typed overload only, so Object.Equals stays reference-based. Admission is checked
        ''' first, and either member being Nothing on this instance throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            With objInfo
                If Not Me.Admission.Equals(.Admission) Then Return False
                If Not Me.Rejection.Equals(.Rejection) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
