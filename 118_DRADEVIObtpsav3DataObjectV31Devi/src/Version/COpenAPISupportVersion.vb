' Pairs an implementation version with a protocol version to form one supported-version entry,
' serializable to XML and held in COpenAPISupportVersionList. The constructor creates both
' members. Copy returns a new entry holding each member's own Copy. Equals checks the
' implementation version first and then the protocol version.
Namespace Version
    ''' <summary>
    ''' [Class] 対応バージョン(OpenAPI)
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.Version")> Public Class COpenAPISupportVersion
        Private myImplementVersion As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonImplementVersion
        ''' <summary>
        ''' Like the implementation version, Copy and Equals use this without a Nothing check.
        ''' </summary>
        Private myProtocolVersion As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonVersion


        Public Property ImplementVersion() As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        Public Property ProtocolVersion() As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonVersion)
                myProtocolVersion = Value
            End Set
        End Property


        ''' <summary>
        ''' インスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myImplementVersion = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonImplementVersion
            myProtocolVersion = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonVersion

        End Sub

        ''' <summary>
        ''' データのコピーを生成する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersion
            Dim objNew As New COpenAPISupportVersion
            With objNew
                ' Copying each member keeps the new entry from sharing version objects with this
                ' one, which is what keeps list copies independent.
                .ImplementVersion = Me.ImplementVersion.Copy
                .ProtocolVersion = Me.ProtocolVersion.Copy
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 指定されたインスタンスとの等価性を比較する。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            Dim objThat As COpenAPISupportVersion = objInfo

            ' This typed overload is what the list's element-wise Equals calls; objInfo must not
            ' be Nothing.
            If Me.ImplementVersion.Equals(objThat.ImplementVersion) = False Then Return False
            If Me.ProtocolVersion.Equals(objThat.ProtocolVersion) = False Then Return False

            Return True

        End Function
    End Class
End Namespace
