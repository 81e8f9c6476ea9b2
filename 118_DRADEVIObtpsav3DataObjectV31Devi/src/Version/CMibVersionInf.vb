' Groups three version records into one serializable object: a version, an implementation version
' and a list of supported versions. The constructor fills each member with a new instance of its
' type. Copy builds a new object and fills it with each member's own Copy. Equals compares the
' members in order and returns False at the first that differs. What a copy or a comparison
' actually covers is decided by those member types.
Namespace Version
    ''' <summary>
    ''' [Class] バージョン情報(本体LSI)
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV31.Device.Version")> Public Class CMibVersionInf
        ''' <summary>
        ''' Created in the constructor; Copy and Equals call into it directly, so it is expected to
        ''' stay non-Nothing.
        ''' </summary>
        Private myVersion As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonVersion
        Private myImplementVersion As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonImplementVersion
        ''' <summary>
        ''' A list-type member, copied and compared through the list type's own Copy and Equals.
        ''' </summary>
        Private mySupportVersion As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonSupportVersionList

        Public Property Version() As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonVersion)
                myVersion = Value
            End Set
        End Property

        Public Property ImplementVersion() As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        Public Property SupportVersion() As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonSupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonSupportVersionList)
                mySupportVersion = Value
            End Set
        End Property


        ''' <summary>
        ''' インスタンスを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myVersion = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonVersion
            myImplementVersion = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonImplementVersion
            mySupportVersion = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CCommonSupportVersionList

        End Sub

        ''' <summary>
        ''' データのコピーを生成する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMibVersionInf
            ' New already creates all three members; the With block then replaces them with copies
            ' of this object's members.
            Dim objNew As New CMibVersionInf
            With objNew
                .Version = Me.Version.Copy
                .ImplementVersion = Me.ImplementVersion.Copy
                .SupportVersion = Me.SupportVersion.Copy
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' 指定されたインスタンスとの等価性を比較する。
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            Dim objThat As CMibVersionInf = objInfo

            ' Checks run in the order Version, ImplementVersion, SupportVersion; objInfo must not
            ' be Nothing.
            If Me.Version.Equals(objThat.Version) = False Then Return False
            If Me.ImplementVersion.Equals(objThat.ImplementVersion) = False Then Return False
            If Me.SupportVersion.Equals(objThat.SupportVersion) = False Then Return False

            Return True

        End Function


    End Class
End Namespace
