' Carries what is known about one discovered device: identity, network endpoints, OpenAPI
' credentials, SSL certificate state and the outcome of the last login. Fields start as empty
' strings, False, Nothing or TypeUnity. Copy duplicates the whole set, so a caller can reassign
' fields on one instance without affecting the other.
Namespace FindDeviceWithSNMP.FoundDevice.Info
#Region " Using "
#End Region
    Public Class SendDeviceInfo
        ''' <summary>
        ''' A new instance starts as TypeUnity, so code that never sets UnityType treats the device
        ''' as that type.
        ''' </summary>
        Public Enum EUnity
            TypeUnity
            TypeNotUnity
            TypeUnity_Tigris    '2013/04/10 TigrisPh1Multi対応
            TypeNotUnity_ARMADA '動的MFPとして自動生成されたNotUnityタイプの設定済デバイス
        End Enum
        '----------------Properties------------------
        Public ProductID As String = ""
        Public ProductDeviceName As String = ""
        Public ResourceDeviceName As String = ""
        Public MarketArea As String = ""
        Public UnityType As EUnity = EUnity.TypeUnity
        Public IPAddress As String = ""
        Public KMNetHttpdOpenAPiUri As String = ""
        Public KMNetHttpdOpenAPiSslUri As String = ""
        Public IsSSL As Boolean = False
        Public Certificate As System.Security.Cryptography.X509Certificates.X509Certificate = Nothing
        Public DoneConfirmCertificate As Boolean = False
        Public PortNo As String = ""
        Public ObjectID As String = ""
        Public OpenAPIUserID As String = ""
        Public OpenAPIPassword As String = ""
        Public DevicePassword As String = ""
        Public LoginResult As Boolean = False
        Public LastErrorMessage As String = ""
        Public Result As String = ""
        Public MacAddress As String = ""
        ''' <summary>
        ''' SendDeviceCollection.GetTargetDeivce selects instances by this flag.
        ''' </summary>
        Public IsTargetDeivce As Boolean = False

        '2011/09/06 ------------------------------------------------------------------
        'SendDeviceInfoのコピーを作成

        Public Function Copy() As SendDeviceInfo

            ' Every field is assigned one by one, so a field added to the class must also be added
            ' here; otherwise copies keep its default. The copy is shallow: Certificate is a
            ' reference, so both instances then point at the same X509Certificate object.
            Dim oDest As New SendDeviceInfo


            With oDest

                .Certificate = Certificate
                .DevicePassword = DevicePassword
                .DoneConfirmCertificate = DoneConfirmCertificate
                .IPAddress = IPAddress
                .IsSSL = IsSSL
                .IsTargetDeivce = IsTargetDeivce
                .ProductDeviceName = ProductDeviceName
                .ResourceDeviceName = ResourceDeviceName
                .MarketArea = MarketArea
                .KMNetHttpdOpenAPiSslUri = KMNetHttpdOpenAPiSslUri
                .KMNetHttpdOpenAPiUri = KMNetHttpdOpenAPiUri
                .LastErrorMessage = LastErrorMessage
                .LoginResult = LoginResult
                .MacAddress = MacAddress
                .MarketArea = MarketArea
                .ObjectID = ObjectID
                .OpenAPIPassword = OpenAPIPassword
                .OpenAPIUserID = OpenAPIUserID
                .PortNo = PortNo
                .ProductID = ProductID
                .UnityType = UnityType
                .Result = Result

            End With

            Return oDest

        End Function
    End Class

End Namespace
