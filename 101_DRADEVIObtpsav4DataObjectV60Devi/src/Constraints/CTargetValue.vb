' Wraps one string value, with Copy and Equals over that single field. CValueInf holds one of
' these, and CValueList collects those CValueInf entries.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' 設定上書き情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV60.Device.Constraints")> _
    Public Class CTargetValue

#Region "定数宣言"

#End Region 'privateメンバ定数宣言

#Region "privateメンバー"

        ''' <summary>値</summary>
        ''' <remarks>String型にて取得したValueタグ値</remarks>
        Private myValue As String

#End Region 'privateメンバ変数宣言

#Region "publicメンバ"

        ''' <summary>値</summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                ' Nothing can be stored through this setter, and Equals would then throw on this
                ' instance.
                myValue = Value
            End Set
        End Property

#End Region 'publicメンバ

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Starts empty rather than Nothing, so Equals can call Value.Equals on a new instance.
            myValue = ""
        End Sub

#End Region 'コンストラクタ

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CTargetValue

            Dim instance As CTargetValue

            instance = New CTargetValue

            With instance
                ' A direct assignment is enough because strings are immutable, so the copy cannot
                ' be changed through the source.
                .Value = Me.Value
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
        Public Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
            ' The comparison is ordinal and case-sensitive with no numeric reading, so "10" and
            ' "010" are different. objInfo must not be Nothing.
            With objInfo
                If Not Value.Equals(.Value) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region 'Equals

    End Class
End Namespace
