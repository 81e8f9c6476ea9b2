' Holds IP filtering settings as two composites, Parameter.CAdmission and Parameter.CRejection.
' The constructor creates both. Copy and Equals hand each one to its own Copy and Equals methods,
' so this class adds no comparison rules of its own.
Namespace AdminSetting.Network
    ''' <summary>
    ''' DeviceSpecific.Setting.Network.IP Filtering情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CIPFiltering

        '''<summary>Admission</summary>
        Private myAdmission As Parameter.CAdmission
        '''<summary>Rejection</summary>
        Private myRejection As Parameter.CRejection

        '''<summary>Admission</summary>
        Public Property Admission() As Parameter.CAdmission
            Set(ByVal Value As Parameter.CAdmission)
                myAdmission = Value
            End Set
            Get
                Return myAdmission
            End Get
        End Property
        '''<summary>Rejection</summary>
        Public Property Rejection() As Parameter.CRejection
            Set(ByVal Value As Parameter.CRejection)
                myRejection = Value
            End Set
            Get
                Return myRejection
            End Get
        End Property

        ''' <summary>
        ''' Both composites are created up front because Copy and Equals call methods on them
        ''' without a Nothing check.
        ''' </summary>
        Public Sub New()
            Me.myAdmission = New Parameter.CAdmission
            Me.myRejection = New Parameter.CRejection
        End Sub

        ' 機能      : 値コピー
        '
        ' 返り値    : DeviceInfoオブジェクト  コピーされたオブジェクト
        '
        ' 機能説明  : このオブジェクトの値をコピーして新しいオブジェクトに設定し返します。
        '
        ' 備考      :
        Public Function Copy() As CIPFiltering
            Dim obj As New CIPFiltering
            With obj
                ' Each part goes through its own Copy method rather than being assigned, so the
                ' new object does not take this object's references.
                .Admission = Admission.Copy
                .Rejection = Rejection.Copy
            End With
            Return obj
        End Function

        ' 機能      : 等価比較
        '
        ' 返り値    : True=等しい,False=等しくない
        '
        ' 機能説明  : このオブジェクトの値と指定されたオブジェクトの値を等価比較します。
        '
        ' 備考      :
        Public Overloads Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            With objInfo
                ' Admission is compared first, and Rejection only if Admission matches.
                If Me.Admission.Equals(.Admission) = False Then Return False
                If Me.Rejection.Equals(.Rejection) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
