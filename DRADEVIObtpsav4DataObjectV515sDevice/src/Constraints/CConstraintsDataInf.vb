' Holds the default-settings data: a trigger key string, a CXmlVersion and the list of setting
' constraints, serialized to XML under the Constraints namespace. All three members start
' non-null, with the key set to "CCommonVersion", and Copy and Equals rely on this because they
' call into each member without a check. Copy and Equals walk the same three members in the same
' order, so a new member must be added to both.
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Constraints

    ''' <summary>
    ''' 設定情報のデフォルト値
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.Constraints")> _
    Public Class CConstraintsDataInf
        ''' <summary>
        ''' トリガキー
        ''' </summary>
        Private myTriggerKey As String = "CCommonVersion"
        ''' <summary>
        ''' トリガキー
        ''' </summary>
        Public Property TriggerKey() As String
            Get
                Return myTriggerKey
            End Get
            Set(ByVal Value As String)
                myTriggerKey = Value
            End Set
        End Property
        ''' <summary>
        ''' バージョン
        ''' </summary>
        Private myXmlVersion As CXmlVersion = New CXmlVersion()
        ''' <summary>
        ''' バージョン
        ''' </summary>
        Public Property XmlVersion() As CXmlVersion
            Get
                Return myXmlVersion
            End Get
            Set(ByVal Value As CXmlVersion)
                myXmlVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' 設定制約条件一覧
        ''' </summary>
        Private myConstraintsList As CConstraintsList = New CConstraintsList
        ''' <summary>
        ''' 設定制約条件一覧
        ''' </summary>
        Public Property ConstraintsList() As CConstraintsList
            Get
                Return myConstraintsList
            End Get
            Set(ByVal Value As CConstraintsList)
                myConstraintsList = Value
            End Set
        End Property
        ''' <summary>
        ''' クラスのコピーを作成する
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        Public Function Copy() As CConstraintsDataInf
            Dim objCopyInstance As CConstraintsDataInf = New CConstraintsDataInf()
            With objCopyInstance
                ' Strings are immutable, so sharing the reference is enough here. The two object
                ' members are copied through their own Copy rather than assigned.
                .TriggerKey = myTriggerKey
                .XmlVersion = myXmlVersion.Copy()
                .ConstraintsList = myConstraintsList.Copy()
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するクラス</param>
        ''' <returns>True:一致,False:不一致</returns>
        Public Function Equals(ByVal objInfo As CConstraintsDataInf) As Boolean
            ' objInfo must not be Nothing, and this instance's TriggerKey must not be Nothing
            ' either, since both are dereferenced without a check. Comparison stops at the first
            ' differing member.
            Dim objOtherInstance As CConstraintsDataInf = objInfo
            If Me.TriggerKey.Equals(objOtherInstance.TriggerKey) = False Then Return False
            If Me.XmlVersion.Equals(objOtherInstance.XmlVersion) = False Then Return False
            If Me.ConstraintsList.Equals(objOtherInstance.ConstraintsList) = False Then Return False
            Return True
        End Function
    End Class

End Namespace
