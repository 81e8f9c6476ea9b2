' Holds four text values (address type, address number, certificate size and certificate data) and
' serializes them in the given XML namespace. Copy returns a member-by-member duplicate, and the
' typed Equals reports whether all four strings match. Used together, the pair supports taking a
' snapshot and later detecting changes against it.
Namespace AdminSetting.Network

    ''' <summary>
    ''' クラス名:SMime<br/>
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>2012/04/01 8th Integration Add</history>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV401.Device.AdminSetting.Network")> _
     Public Class CSMime

#Region "Property"

        Private myAddressType As String = ""
        ''' <summary>AddressType</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal Value As String)
                myAddressType = Value
            End Set
        End Property

        Private myAddressNo As String = ""
        ''' <summary>AddressNo</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property AddressNo() As String
            Get
                Return myAddressNo
            End Get
            Set(ByVal Value As String)
                myAddressNo = Value
            End Set
        End Property

        ''' <summary>
        ''' CertSize and CertData are independent strings; no member here recomputes one from the
        ''' other.
        ''' </summary>
        Private myCertSize As String = ""
        ''' <summary>CertSize</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property CertSize() As String
            Get
                Return myCertSize
            End Get
            Set(ByVal Value As String)
                myCertSize = Value
            End Set
        End Property

        Private myCertData As String = ""
        ''' <summary>CertData</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Property CertData() As String
            Get
                Return myCertData
            End Get
            Set(ByVal Value As String)
                myCertData = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' CSMimeオブジェクトのコピー
        ''' </summary>
        ''' <returns>CSMimeオブジェクト</returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Function Copy() As CSMime
            ' All four members are immutable strings, so plain assignment already yields a copy
            ' that shares no mutable state with the original.
            Dim objInfo As New CSMime

            With objInfo
                .AddressType = Me.AddressType
                .AddressNo = Me.AddressNo
                .CertSize = Me.CertSize
                .CertData = Me.CertData
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CSMimeオブジェクトの内容が等しいかを返す
        ''' </summary>
        ''' <param name="objInfo">比較対象のCSMimeオブジェクト</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        ''' <history>2012/05/22 8th Integration Add</history>
        Public Overloads Function Equals(ByVal objInfo As CSMime) As Boolean

            With objInfo
                ' Comparison is ordinal and case-sensitive and stops at the first mismatch.
                ' objInfo must not be Nothing, because the With block reads its members directly
                ' and would throw NullReferenceException.
                If Not AddressType.Equals(.AddressType) Then Return False

                If Not AddressNo.Equals(.AddressNo) Then Return False

                If Not CertSize.Equals(.CertSize) Then Return False

                ' CertData is compared whole, so two objects are equal only if the stored strings
                ' match character for character, including whitespace and line breaks.
                If Not CertData.Equals(.CertData) Then Return False
            End With

            ' Reached only after all four strings matched.
            Return True
        End Function
    End Class

End Namespace
