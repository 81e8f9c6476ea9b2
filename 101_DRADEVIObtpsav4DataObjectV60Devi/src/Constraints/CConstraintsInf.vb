' Describes one constraint: a trigger condition, a Type string and the list of target components
' it acts on. The TYPE_ constants give named values for Type, but nothing in this class checks
' that Type holds one of them. The constructor creates an empty trigger and an empty target list,
' so Copy and Equals can dereference both on a freshly built instance. Copy and Equals handle the
' same three parts in the same order, delegating to CTriggerInf and CTargetList.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' 制約情報データオブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV60.Device.Constraints")> _
    Public Class CConstraintsInf

#Region "定数宣言"
        
        ''' <summary>Type(制約上書きタイプ)</summary>
        ''' <remarks>指定値動作(ActMessage)</remarks>
        Public Const TYPE_ActMessage As String = "ActMessage"

        ''' <summary>Type(制約上書きタイプ)</summary>
        ''' <remarks>設定上書き値(ActOverwrite)</remarks>
        Public Const TYPE_ActOverwrite As String = "ActOverwrite"

        ''' <summary>Type(制約上書きタイプ)</summary>
        ''' <remarks>条件不一致( NoAction)</remarks>
        Public Const TYPE_NoAction As String = "NoAction"

#End Region 'privateメンバ定数宣言

#Region "privateメンバー"

        ''' <summary>制約発動条件</summary>
        Private myTriggerInf As CTriggerInf

        ''' <summary>制約上書きタイプ</summary>
        Private myType As String

        ''' <summary>制約対象コンポーネントリスト</summary>
        Private myTargetList As CTargetList


#End Region 'privateメンバ変数宣言

#Region "publicメンバ"

        ''' <summary>制約発動条件</summary>
        Public Property TriggerInf() As CTriggerInf
            Get
                Return myTriggerInf
            End Get
            Set(ByVal Value As CTriggerInf)
                ' Setting TriggerInf or TargetList to Nothing makes later Copy and Equals calls on
                ' this instance throw, because both dereference them without a check.
                myTriggerInf = Value
            End Set
        End Property

        ''' <summary>制約上書きタイプ</summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>制約対象コンポーネントリスト</summary>
        Public Property TargetList() As CTargetList
            Get
                Return myTargetList
            End Get
            Set(ByVal Value As CTargetList)
                myTargetList = Value
            End Set
        End Property

#End Region 'publicメンバ

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            Me.myTriggerInf = New CTriggerInf
            ' Starting with an empty string rather than Nothing lets Equals call Type.Equals on a
            ' new instance without a null reference.
            Me.myType = ""
            Me.myTargetList = New CTargetList
        End Sub

#End Region 'コンストラクタ

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CConstraintsInf

            Dim instance As CConstraintsInf

            instance = New CConstraintsInf

            With instance
                ' The trigger and the targets go through their own Copy, so editing the clone's
                ' condition or target list leaves the source unchanged. The Type string is
                ' assigned directly.
                .TriggerInf = Me.TriggerInf.Copy()
                .Type = Me.Type
                .TargetList = Me.TargetList.Copy()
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
        Public Overloads Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
            ' Stops at the first differing part: trigger, then type, then targets. objInfo must
            ' not be Nothing. Type is matched ordinally, so "NoAction" and "noaction" count as
            ' different.
            With objInfo
                If Not TriggerInf.Equals(.TriggerInf) Then
                    Return False
                End If
                If Not Type.Equals(.Type) Then
                    Return False
                End If
                If Not TargetList.Equals(.TargetList) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region 'Equals

    End Class
End Namespace
