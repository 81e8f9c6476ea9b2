' Groups the IP admission and rejection filters under the XML type name Filtering. Copy and Equals
' add no rules of their own; they call Copy and Equals on CAdmission and CRejection, in that
' order. The deep-copy and comparison behaviour is therefore whatever those two classes define.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Serialized XML uses Filtering rather than the class name. The class can be renamed without
    ''' changing the XML, but editing this string changes it.
    ''' </summary>
    <XmlType(TypeName:="Filtering")> _
    Public Class CIPFiltering

        ''' <summary>
        ''' Both filters start as new objects so Copy and Equals can dereference them without a
        ''' Nothing check. Setting either property to Nothing makes those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myAdmission As New CAdmission
        Public Property Admission() As CAdmission
            Get
                Return Me.myAdmission
            End Get
            Set(ByVal Value As CAdmission)
                Me.myAdmission = Value
            End Set
        End Property

        Private myRejection As New CRejection
        Public Property Rejection() As CRejection
            Get
                Return Me.myRejection
            End Get
            Set(ByVal Value As CRejection)
                Me.myRejection = Value
            End Set
        End Property

        ''' <summary>CIPFiltering</summary>
        Public Sub New()

        End Sub

#Region "Copy"
        ''' <summary>Copy</summary>
        Public Function Copy() As CIPFiltering

            Dim objInfo As New CIPFiltering

            With objInfo
                ' Each DirectCast throws InvalidCastException unless the nested Copy returns its
                ' own type.
                .Admission = DirectCast(Me.Admission.Copy(), CAdmission)
                .Rejection = DirectCast(Me.Rejection.Copy(), CRejection)
            End With

            Copy = objInfo

            objInfo = Nothing

        End Function
#End Region

#Region "Original Overloaded Functions"
        ''' <summary>Equals</summary>
        Public Overloads Function Equals(ByVal objInfo As CIPFiltering) As Boolean

            ' A Nothing argument throws NullReferenceException at .Admission.
            With objInfo
                'Admission
                If Not Me.Admission.Equals(.Admission) Then
                    Return False
                End If

                'Rejection
                If Not Me.Rejection.Equals(.Rejection) Then
                    Return False
                End If

            End With

            objInfo = Nothing

            Return True

        End Function
#End Region

    End Class

End Namespace
