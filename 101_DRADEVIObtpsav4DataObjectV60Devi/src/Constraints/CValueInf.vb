' Wraps one CTargetValue and forwards Copy and Equals to it. It is the element type of CValueList,
' which holds the values of an OR condition.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' 制約or条件情報データオブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV60.Device.Constraints")> _
    Public Class CValueInf

#Region "定数宣言"

#End Region 'privateメンバ定数宣言

#Region "privateメンバー"

        ''' <summary>設定値上書き情報</summary>
        Private myTargetValue As CTargetValue


#End Region 'privateメンバ変数宣言

#Region "publicメンバ"

        ''' <summary>設定値上書き情報</summary>
        Public Property TargetValue() As CTargetValue
            Get
                Return myTargetValue
            End Get
            Set(ByVal Value As CTargetValue)
                ' Assigning Nothing here makes Copy and Equals on this instance throw, because
                ' both dereference TargetValue.
                myTargetValue = Value
            End Set
        End Property

#End Region 'publicメンバ

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Created at construction so a new entry already has an empty value and can be copied
            ' or compared straight away.
            Me.myTargetValue = New CTargetValue
        End Sub

#End Region 'コンストラクタ

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CValueInf

            Dim instance As CValueInf

            instance = New CValueInf

            With instance
                ' The clone gets its own CTargetValue, so changing its value does not change the
                ' source entry.
                .TargetValue = Me.TargetValue.Copy()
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
        Public Overloads Function Equals(ByVal objInfo As CValueInf) As Boolean
            With objInfo
                ' This resolves to the typed CTargetValue.Equals, an ordinal string comparison.
                ' objInfo must not be Nothing.
                If Not TargetValue.Equals(.TargetValue) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region 'Equals

    End Class
End Namespace
