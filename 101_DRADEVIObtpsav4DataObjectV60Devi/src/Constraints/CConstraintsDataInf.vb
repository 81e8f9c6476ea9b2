' Holds the root of a constraints document: a trigger key string, an XML version and the list of
' constraint entries. XmlSerializer writes these under the DataObjectV60.Device.Constraints
' namespace. The constructor fills every field, so a new instance starts with the key
' "CCommonVersion", version 0.0 and an empty list. Copy and Equals both walk down the tree by
' delegating to CXmlVersion and CConstraintsList, which in turn reach each CConstraintsInf with
' its trigger and targets.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' Constraints情報データオブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV60.Device.Constraints")> _
    Public Class CConstraintsDataInf

#Region "定数宣言"

#End Region 'privateメンバ定数宣言

#Region "privateメンバー"

        ''' <summary>トリガーキー</summary>
        ''' <remarks>常に "CCommonVersion"</remarks>
        Private myTriggerKey As String

        ''' <summary>バージョン情報</summary>
        Private myXmlVersion As CXmlVersion

        ''' <summary>制約情報リスト</summary>
        Private myConstraintsList As CConstraintsList


#End Region 'privateメンバ変数宣言

#Region "publicメンバ"

        ''' <summary>トリガーキー</summary>
        ''' <remarks>常に "CCommonVersion"</remarks>
        Public Property TriggerKey() As String
            Get
                Return Me.myTriggerKey
            End Get
            Set(ByVal Value As String)
                Me.myTriggerKey = Value
            End Set
        End Property

        ''' <summary>バージョン情報</summary>
        Public Property XmlVersion() As CXmlVersion
            Get
                Return myXmlVersion
            End Get
            Set(ByVal Value As CXmlVersion)
                myXmlVersion = Value
            End Set
        End Property

        ''' <summary>制約情報リスト</summary>
        Public Property ConstraintsList() As CConstraintsList
            Get
                Return myConstraintsList
            End Get
            Set(ByVal Value As CConstraintsList)
                myConstraintsList = Value
            End Set
        End Property

#End Region 'publicメンバ

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' The key is only fixed here at construction; the public setter and XML
            ' deserialization can replace it with any string.
            Me.myTriggerKey = "CCommonVersion"
            Me.myXmlVersion = New CXmlVersion
            Me.myConstraintsList = New CConstraintsList
        End Sub

#End Region 'コンストラクタ

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CConstraintsDataInf

            Dim instance As CConstraintsDataInf

            instance = New CConstraintsDataInf

            With instance
                .TriggerKey = Me.TriggerKey
                ' Nested objects are copied through their own Copy methods, so the clone shares no
                ' version object or list with the source. The key string is assigned directly
                ' because .NET strings are immutable. This throws if either property was set to
                ' Nothing.
                .XmlVersion = Me.XmlVersion.Copy()
                .ConstraintsList = Me.ConstraintsList.Copy()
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
        Public Overloads Function Equals(ByVal objInfo As CConstraintsDataInf) As Boolean
            ' Checks run in the order key, version, list, and the first mismatch returns False.
            ' objInfo must not be Nothing, and this instance's three properties must be set, since
            ' each check dereferences them. The key comparison is ordinal and case-sensitive.
            With objInfo
                If Not TriggerKey.Equals(.TriggerKey) Then
                    Return False
                End If
                If Not XmlVersion.Equals(.XmlVersion) Then
                    Return False
                End If
                If Not ConstraintsList.Equals(.ConstraintsList) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region 'Equals    

    End Class
End Namespace
