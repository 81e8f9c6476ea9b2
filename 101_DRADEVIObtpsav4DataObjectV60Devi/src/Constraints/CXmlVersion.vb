' Holds a major and a minor version number as Integers, both 0 by default, with Copy and Equals
' over the pair. CConstraintsDataInf holds one as its XmlVersion.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' XMLバージョン情報データオブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV60.Device.Constraints")> _
    Public Class CXmlVersion

#Region "定数宣言"

#End Region 'privateメンバ定数宣言

#Region "privateメンバー"

        ''' <summary>メジャーバージョン</summary>
        Private myMajor As Integer

        ''' <summary>マイナーバージョン</summary>
        Private myMinor As Integer

#End Region 'privateメンバ変数宣言

#Region "publicメンバ"

        ''' <summary>メジャーバージョン</summary>
        Public Property Major() As Integer
            Get
                Return Me.myMajor
            End Get
            Set(ByVal Value As Integer)
                ' No range check is applied, so negative numbers are stored as given.
                Me.myMajor = Value
            End Set
        End Property

        ''' <summary>マイナーバージョン</summary>
        Public Property Minor() As Integer
            Get
                Return Me.myMinor
            End Get
            Set(ByVal Value As Integer)
                Me.myMinor = Value
            End Set
        End Property

#End Region 'publicメンバ

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' A new version is 0.0 until it is set or filled from XML.
            Me.myMajor = 0
            Me.myMinor = 0
        End Sub

#End Region 'コンストラクタ

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CXmlVersion

            Dim instance As CXmlVersion

            instance = New CXmlVersion

            With instance
                ' The Integers are value types, so plain assignment gives an independent copy.
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return instance
        End Function

#End Region 'Copy

#Region "Equals"

        ''' <summary>
        ''' オブジェクト同一評価
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns> True:同一, False:非同一</returns>
        Public Overloads Function Equals(ByVal objInfo As CXmlVersion) As Boolean
            ' Both parts must match. For example, 1.2 against 1.3 passes Major and returns False
            ' on Minor. objInfo must not be Nothing.
            With objInfo
                If Not Major.Equals(.Major) Then
                    Return False
                End If
                If Not Minor.Equals(.Minor) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region 'Equals
    End Class
End Namespace
