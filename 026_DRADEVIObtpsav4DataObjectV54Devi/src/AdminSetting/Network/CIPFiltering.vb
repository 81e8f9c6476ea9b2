' Groups four address-filter lists under the XML type name Filtering: IPv4 admission and
' rejection, plus the IPv6 counterparts. Every list is created at construction, so a new object
' always has four non-Nothing members. Copy asks each list for its own copy. Equals compares the
' lists in a fixed order (IPv4 admit, IPv4 reject, IPv6 admit, IPv6 reject) and returns False at
' the first one that differs.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' IP制御
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Filtering")> _
        Public Class CIPFiltering
        Private myAdmission As New CAdmission           'IPv4-IP選択
        ''' <summary>
        ''' A property with no access modifier is Public in a VB class, so XmlSerializer reads and
        ''' writes all four lists through these properties.
        ''' </summary>
        Property Admission() As CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal Value As CAdmission)
                myAdmission = Value
            End Set
        End Property

        Private myRejection As New CRejection           'IPv4-IPアドレス指定禁止
        Property Rejection() As CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal Value As CRejection)
                myRejection = Value
            End Set
        End Property

        Private myIPv6Admission As New CIPv6Admission           'IPv6-IP選択
        Property IPv6Admission() As CIPv6Admission
            Get
                Return myIPv6Admission
            End Get
            Set(ByVal Value As CIPv6Admission)
                myIPv6Admission = Value
            End Set
        End Property

        Private myIPv6Rejection As New CIPv6Rejection           'IPv6-IPアドレス指定禁止
        Property IPv6Rejection() As CIPv6Rejection
            Get
                Return myIPv6Rejection
            End Get
            Set(ByVal Value As CIPv6Rejection)
                myIPv6Rejection = Value
            End Set
        End Property


        ''' <summary>
        ''' [生成]コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Each list is built again here after the field initializers have run, so the
            ' instances those initializers made are replaced before the object is used.
            myAdmission = New CAdmission
            myRejection = New CRejection
            myIPv6Admission = New CIPv6Admission
            myIPv6Rejection = New CIPv6Rejection
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CIPFiltering
            ' The new object's own default lists are discarded when the copies are assigned below.
            Dim ret As New CIPFiltering()

            With ret
                .Admission = Me.Admission.Copy()
                .Rejection = Me.Rejection.Copy()
                .IPv6Admission = Me.IPv6Admission.Copy()
                .IPv6Rejection = Me.IPv6Rejection.Copy()
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            ' objInfo must not be Nothing, and neither may any list on this instance, because
            ' Equals is invoked on each of them directly.
            With objInfo

                If Not Me.Admission.Equals(.Admission) Then
                    Return (False)
                End If
                If Not Me.Rejection.Equals(.Rejection) Then
                    Return (False)
                End If
                If Not Me.IPv6Admission.Equals(.IPv6Admission) Then
                    Return (False)
                End If
                If Not Me.IPv6Rejection.Equals(.IPv6Rejection) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class

End Namespace
