' Bundles three version objects under the Version XML namespace: a version, an implementation
' version and a supported-version list. Copy builds a new instance from each child's Copy. Equals
' compares the children in that order and returns False at the first that differs. How each child
' copies or compares is left to its own class.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace Version
    ''' <summary>
    ''' MIB情報ﾊﾞｰｼﾞｮﾝ
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Version")> _
    Public Class CMibVersionInf
        '----------------------------------------------------------------------
        ' Member
        '----------------------------------------------------------------------
        ''' <summary>MIBバージョン情報</summary>
        Private myVersion As CCommonVersion = New CCommonVersion
        ''' <summary>MIBバージョン情報(BTCommand)</summary>
        Private myImplementVersion As CCommonImplementVersion = New CCommonImplementVersion
        ''' <summary>MIBサポートバージョン情報</summary>
        Private mySupportVersion As CCommonSupportVersionList = New CCommonSupportVersionList()

        '----------------------------------------------------------------------
        ' Property
        '----------------------------------------------------------------------
        Public Property Version() As CCommonVersion
            Get
                Return Me.myVersion
            End Get
            Set(ByVal value As CCommonVersion)
                ' The setter keeps the caller's object, so both references share it until Copy is
                ' used to separate them.
                Me.myVersion = value
            End Set
        End Property
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return Me.myImplementVersion
            End Get
            Set(ByVal value As CCommonImplementVersion)
                Me.myImplementVersion = value
            End Set
        End Property
        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return Me.mySupportVersion
            End Get
            Set(ByVal value As CCommonSupportVersionList)
                Me.mySupportVersion = value
            End Set
        End Property

        '----------------------------------------------------------------------
        ' Method
        '----------------------------------------------------------------------
        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CMibVersionInf
            ' The default children created for the new instance are replaced with copies of this
            ' instance's children.
            Dim ret As New CMibVersionInf
            With ret
                .Version = Me.Version.Copy()
                .ImplementVersion = Me.ImplementVersion.Copy()
                .SupportVersion = Me.SupportVersion.Copy()
            End With
            Return ret
        End Function
        ''' <summary>
        ''' オブジェクトのコンテンツが同一かどうか比較します。
        ''' </summary>
        ''' <param name="objInfo">比較元オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            ' objInfo must not be Nothing, since its members are read directly.
            With objInfo
                ' Version is compared first, then ImplementVersion, then SupportVersion, and the
                ' remaining checks are skipped after a mismatch.
                If Not Me.Version.Equals(CType(.Version, Common.CCommonVersion)) Then Return False
                If Not Me.ImplementVersion.Equals(.ImplementVersion) Then Return False
                If Not Me.SupportVersion.Equals(.SupportVersion) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
