' Groups the IP filtering configuration: an admission list and a rejection list, each a nested
' object with no scalar fields alongside. Copy and the typed Equals therefore depend entirely on
' those two nested types' own Copy and Equals. The constructor creates both, so a fresh instance
' always has two lists to work with.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' [IPフィルタリング]プロトコル情報
    ''' </summary>
    ''' <remarks>[IPフィルタリング]機種能力用</remarks>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CIPFiltering

#Region "Define"
        ''' <summary>[IPフィルタリング]IPV4アドレス及びIPV6アドレスの承諾リスト設定</summary>
        Private myAdmission As Parameter.CAdmission
        ''' <summary>[IPフィルタリング]IPV4アドレス及びIPV6アドレスの拒否リスト設定</summary>
        Private myRejection As Parameter.CRejection
#End Region

#Region "Method"
        Public Function Copy() As CIPFiltering
            Dim newObj As New CIPFiltering
            With newObj
                ' Both lists go through their own Copy, so the new filter shares neither list
                ' object with this one.
                .Admission = Me.Admission.Copy()
                .Rejection = Me.Rejection.Copy()
            End With
            Copy = newObj
        End Function
        'Equalsオーバーロード
        Public Overloads Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            ' objInfo must not be Nothing; the admission list is checked first, and a mismatch
            ' there returns False without looking at the rejection list.
            With objInfo
                If Not Admission.Equals(.Admission) Then Return False
                If Not Rejection.Equals(.Rejection) Then Return False
            End With
            Equals = True
        End Function
#End Region

#Region "Constructor"
        Public Sub New()
            ' Creating both lists up front lets Copy and Equals call them without Nothing checks,
            ' until a setter assigns Nothing.
            myAdmission = New Parameter.CAdmission
            myRejection = New Parameter.CRejection
        End Sub
#End Region

#Region "Property"
        ''' <summary>
        ''' [IPフィルタリング]IPV4アドレス及びIPV6アドレスの承諾リスト設定
        ''' </summary>
        ''' <value>IPV4アドレス及びIPV6アドレスの承諾リスト設定</value>
        ''' <returns>IPV4アドレス及びIPV6アドレスの承諾リスト設定</returns>
        Public Property Admission() As Parameter.CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal Value As Parameter.CAdmission)
                myAdmission = Value
            End Set
        End Property

        ''' <summary>
        ''' [IPフィルタリング]IPV4アドレス及びIPV6アドレスの拒否リスト設定
        ''' </summary>
        ''' <value>IPV4アドレス及びIPV6アドレスの拒否リスト設定</value>
        ''' <returns>IPV4アドレス及びIPV6アドレスの拒否リスト設定</returns>
        Public Property Rejection() As Parameter.CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal Value As Parameter.CRejection)
                myRejection = Value
            End Set
        End Property
#End Region
    End Class
End Namespace
