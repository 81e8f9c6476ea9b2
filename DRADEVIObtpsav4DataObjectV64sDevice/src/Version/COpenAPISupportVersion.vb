' Holds one supported-version record, made of an implementation version and a protocol version, as
' an XML-serializable object. Copy builds a new record and fills each member with that member's
' own Copy, so the result shares no version objects with the source. Equals compares the two
' members in turn through their own Equals and stops at the first mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common

Namespace Version

    ''' <summary>
    ''' サポートバージョン
    ''' </summary>
    <XmlType(Namespace:="DataObjectV64s.Device.Version")> _
    Public Class COpenAPISupportVersion
        ''' <summary>
        ''' 実装バージョン番号
        ''' </summary>
        Private myImplementVersion As New CCommonImplementVersion

        ''' <summary>
        ''' プロトコルバージョン
        ''' </summary>
        Private myProtocolVersion As New CCommonVersion

        ''' <summary>
        ''' 実装バージョン番号を取得・設定します。
        ''' </summary>
        ''' <value>実装バージョン番号</value>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' プロトコルバージョンを取得・設定します。
        ''' </summary>
        ''' <value>プロトコルバージョン</value>
        Public Property ProtocolVersion() As CCommonVersion
            Get
                Return myProtocolVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myProtocolVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' コピー＆クリア
        ''' </summary>
        ''' <returns>コピー結果</returns>
        Public Function Copy() As COpenAPISupportVersion
            ' The new instance's default member objects are replaced straight away, so both
            ' properties of this instance must be non-Nothing, or the Copy calls below throw.
            Dim newSupportVersion As COpenAPISupportVersion = New COpenAPISupportVersion
            With newSupportVersion
                .ImplementVersion = Me.ImplementVersion.Copy
                .ProtocolVersion = Me.ProtocolVersion.Copy
            End With
            Return newSupportVersion
        End Function


        ''' <summary>
        ''' This overloads Object.Equals and does not override it. Code that calls Object.Equals,
        ''' such as ArrayList searches, still compares by reference. objInfo and both members of
        ''' this instance must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersion) As Boolean
            With objInfo
                If Not ImplementVersion.Equals(.ImplementVersion) Then Return False
                If Not ProtocolVersion.Equals(.ProtocolVersion) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
