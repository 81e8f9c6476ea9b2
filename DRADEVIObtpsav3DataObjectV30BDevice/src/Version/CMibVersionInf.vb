' Groups MIB version information into three child objects: a version, an implementation version
' and a list of supported versions. Each child is created on construction and serialized under its
' own XML element. Copy and Equals add no logic of their own; they call the matching method on
' each child in turn.
Option Strict On
Option Explicit On

Imports System

Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace Version

    ''' <summary>
    ''' MIB Version Inf
    ''' </summary>
    ''' <remarks>
    ''' VersionInf/MibVersionInf
    ''' </remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Version")> _
    Public Class CMibVersionInf

        ''' <summary>
        ''' Version
        ''' </summary>
        Private myVersion As CCommonVersion = New CCommonVersion()

        ''' <summary>
        ''' Version
        ''' </summary>
        ''' <remarks>
        ''' VersionInf/MibVersionInf/Version
        ''' </remarks>
        Public Property Version() As CCommonVersion
            Get
                Return Me.myVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                ' The setter takes any object, including Nothing. Copy and Equals call straight
                ' into each child, so all three must hold instances before those run.
                Me.myVersion = Value
            End Set
        End Property

        ''' <summary>
        '''  ImplementVersion
        ''' </summary>
        Private myImplementVersion As CCommonImplementVersion = New CCommonImplementVersion()

        ''' <summary>
        ''' ImplementVersion
        ''' </summary>
        ''' <remarks>
        ''' VersionInf/MibVersionInf/ImplementVersion
        ''' </remarks>
        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return Me.myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                Me.myImplementVersion = Value
            End Set
        End Property

        ''' <summary>
        '''  SupportVersion
        ''' </summary>
        Private mySupportVersion As CCommonSupportVersionList = New CCommonSupportVersionList()

        ''' <summary>
        ''' SupportVersion
        ''' </summary>
        ''' <remarks>
        ''' VersionInf/MibVersionInf/SupportVersion
        ''' </remarks>
        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return Me.mySupportVersion
            End Get
            Set(ByVal Value As CCommonSupportVersionList)
                Me.mySupportVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        ''' <returns>クラス情報</returns>
        Public Function Copy() As CMibVersionInf
            Dim retObj As CMibVersionInf

            retObj = New CMibVersionInf()

            With retObj
                ' Version here resolves to this instance's property. Each child goes through its
                ' own Copy rather than being assigned directly.
                .Version = Version.Copy()
                .ImplementVersion = Me.ImplementVersion.Copy()
                .SupportVersion = Me.SupportVersion.Copy()
            End With

            Copy = retObj
        End Function

        ''' <summary>
        ''' 等価メソッド
        ''' </summary>
        ''' <param name="objInfo">等価比較対象</param>
        ''' <returns>等価比較結果
        ''' True:等価　False:等価出ない
        ''' </returns>
        Public Function Equals(ByVal objInfo As CMibVersionInf) As Boolean

            ' objInfo must not be Nothing. The children are compared in declaration order, and the
            ' first False returns at once, so later children aren't examined.
            With objInfo
                If Not Version.Equals(.Version) Then
                    Return False
                End If

                If Not Me.ImplementVersion.Equals(.ImplementVersion) Then
                    Return False
                End If

                If Not Me.SupportVersion.Equals(.SupportVersion) Then
                    Return False
                End If
            End With

            Return True

        End Function

    End Class

End Namespace
