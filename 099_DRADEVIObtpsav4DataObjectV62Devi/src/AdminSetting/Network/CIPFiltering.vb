' Groups four nested objects, CAdmission, CRejection, CIPv6Admission and CIPv6Rejection, with no
' settings of its own. The constructor creates each one, Copy fills a new instance with what each
' type's Copy returns, and Equals compares them one by one through their own Equals, returning
' False at the first that differs.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' The serialized type name is Filtering, not the class name, so XML written for this class
    ''' uses Filtering and renaming the class does not change it.
    ''' </summary>
    <XmlType(TypeName:="Filtering")> _
    Public Class CIPFiltering

#Region "変数"
        ''' <summary>
        ''' All four are created in the constructor and must stay non-Nothing for Copy and Equals to
        ''' work.
        ''' </summary>
        Private myAdmission As Parameter.CAdmission
        Private myRejection As Parameter.CRejection
        Private myIPv6Admission As Parameter.CIPv6Admission
        Private myIPv6Rejection As Parameter.CIPv6Rejection
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' The setter keeps the given reference; use Copy when an independent CAdmission is needed.
        ''' </summary>
        Public Property Admission() As Parameter.CAdmission
            Get
                Return Me.myAdmission
            End Get
            Set(ByVal value As Parameter.CAdmission)
                Me.myAdmission = value
            End Set
        End Property
        Public Property Rejection() As Parameter.CRejection
            Get
                Return Me.myRejection
            End Get
            Set(ByVal value As Parameter.CRejection)
                Me.myRejection = value
            End Set
        End Property
        Public Property IPv6Admission() As Parameter.CIPv6Admission
            Get
                Return Me.myIPv6Admission
            End Get
            Set(ByVal value As Parameter.CIPv6Admission)
                Me.myIPv6Admission = value
            End Set
        End Property
        Public Property IPv6Rejection() As Parameter.CIPv6Rejection
            Get
                Return Me.myIPv6Rejection
            End Get
            Set(ByVal value As Parameter.CIPv6Rejection)
                Me.myIPv6Rejection = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' XmlSerializer calls this before reading, so a member missing from the XML stays a
        ''' freshly constructed object rather than Nothing.
        ''' </summary>
        Public Sub New()
            Me.myAdmission = New Parameter.CAdmission
            Me.myRejection = New Parameter.CRejection
            Me.myIPv6Admission = New Parameter.CIPv6Admission
            Me.myIPv6Rejection = New Parameter.CIPv6Rejection
        End Sub
#End Region

#Region "コピー"
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CIPFiltering
            Dim obj As New CIPFiltering()
            With obj
                .Admission = Me.Admission.Copy()
                .Rejection = Me.Rejection.Copy()
                .IPv6Admission = Me.IPv6Admission.Copy()
                .IPv6Rejection = Me.IPv6Rejection.Copy()
            End With
            Return obj
        End Function
#End Region

#Region "比較"
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            ' objInfo must not be Nothing; what counts as equal for each member is decided by its
            ' own type.
            With objInfo
                'Admission
                If Not Me.Admission.Equals(.Admission) Then
                    Return False
                End If
                'Rejection
                If Not Me.Rejection.Equals(.Rejection) Then
                    Return False
                End If
                'IPv6Admission
                If Not Me.IPv6Admission.Equals(.IPv6Admission) Then
                    Return False
                End If
                'IPv6Rejection
                If Not Me.IPv6Rejection.Equals(.IPv6Rejection) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
