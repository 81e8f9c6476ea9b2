' Groups the admission and rejection IP filter settings under the XML type name Filtering. Both
' children are created in the constructor and stay non-Nothing unless a caller assigns Nothing
' through a setter. Copy clones each child through its own Copy. The typed Equals reports equality
' only when both children report equality, and it checks admission before rejection.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' IP Filtering setting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Filtering")> _
    Public Class CIPFiltering

#Region "Member definition"
        Private myAdmission As CAdmission
        Private myRejection As CRejection
#End Region

#Region "Property"

        ''' <summary>
        ''' Admission Filtering setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Admission() As CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal value As CAdmission)
                myAdmission = value
            End Set
        End Property

        ''' <summary>
        ''' Rejection Filtering setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Rejection() As CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal value As CRejection)
                myRejection = value
            End Set
        End Property

#End Region

#Region "Constructor/Destructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Creating both children up front keeps Copy and Equals from hitting Nothing on a
            ' freshly built object.
            myAdmission = New CAdmission
            myRejection = New CRejection
        End Sub
#End Region

#Region "Method"

        Public Function Copy() As CIPFiltering
            Dim content As New CIPFiltering
            With content
                .Admission = Admission.Copy
                .Rejection = Rejection.Copy
            End With
            Return content
        End Function

        ''' <summary>
        ''' Returns on the first mismatch, so Rejection.Equals is not called when the admission
        ''' settings already differ; a Nothing argument throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            With objInfo
                If Admission.Equals(.Admission) = False Then Return False
                If Rejection.Equals(.Rejection) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
