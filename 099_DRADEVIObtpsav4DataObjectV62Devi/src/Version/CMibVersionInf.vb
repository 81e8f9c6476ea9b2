' Combines three version records into one XML-serializable object: the communication version, the
' implemented version and the list of supported versions. Each record is created in the
' constructor, so Copy and Equals can reach them directly. Both work by calling the same method on
' each record in turn.
#Region "Option"
Option Explicit On
Option Strict On
#End Region

#Region "Imports"
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

#End Region

Namespace Version
    ''' <summary>
    ''' バージョン情報管理クラス
    ''' </summary>
    ''' <remarks>
    ''' バージョン情報管理の操作クラス
    ''' </remarks>
    <XmlType([Namespace]:="DataObjectV62.Device.Version")> _
    Public Class CMibVersionInf

#Region "Member"
        ''' <summary>MIB通信バージョン</summary>
        Private myVersion As CCommonVersion

        ''' <summary>MIBバージョン</summary>
        Private myImplementVersion As CCommonImplementVersion

        ''' <summary>SNMPv3対応MIBバージョンリスト</summary>
        Private mySupportVersion As CCommonSupportVersionList

#End Region

#Region "Constractor & Destructor"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()

            ' All three parts start as new objects rather than Nothing, because Copy and Equals
            ' use them without checking.
            myVersion = New CCommonVersion()

            myImplementVersion = New CCommonImplementVersion()

            mySupportVersion = New CCommonSupportVersionList()

        End Sub

#End Region

#Region "Method"

        ''' <summary>
        ''' インスタンスのコピーオブジェクトを作成
        ''' </summary>
        ''' <returns>ｺﾋﾟｰインスタンス</returns>
        Public Function Copy() As CMibVersionInf
            '自クラスのインスタンス作成
            Dim copyInstance As New CMibVersionInf()

            'プロパティのコピー
            With copyInstance
                ' Each part comes from its own Copy and replaces the object that the new
                ' instance's constructor made.
                .Version = Me.Version.Copy
                .ImplementVersion = Me.ImplementVersion.Copy()
                .SupportVersion = Me.SupportVersion.Copy()
            End With

            Return copyInstance

        End Function

        ''' <summary>
        ''' Compares Version, ImplementVersion and SupportVersion in that order and returns False at
        ''' the first mismatch. The parameter is typed, so a call through an Object reference uses
        ''' Object.Equals instead. objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            With objInfo
                ' The unqualified Version here is this instance's property, the same as
                ' Me.Version.
                If Not Version.Equals(.Version) Then Return False
                If Not Me.ImplementVersion.Equals(.ImplementVersion) Then Return False
                If Not Me.SupportVersion.Equals(.SupportVersion) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Property"

        ''' <summary>MIB通信バージョン</summary>
        Public Property Version() As CCommonVersion
            Get
                Return Me.myVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                ' Assigning Nothing makes Copy and Equals throw when they reach this part.
                Me.myVersion = Value
            End Set
        End Property

        ''' <summary>MIBバージョン</summary>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return Me.myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                Me.myImplementVersion = Value
            End Set
        End Property

        ''' <summary>SNMPv3対応バージョンリスト</summary>
        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return Me.mySupportVersion
            End Get
            Set(ByVal Value As CCommonSupportVersionList)
                Me.mySupportVersion = Value
            End Set
        End Property
#End Region

    End Class
End Namespace
