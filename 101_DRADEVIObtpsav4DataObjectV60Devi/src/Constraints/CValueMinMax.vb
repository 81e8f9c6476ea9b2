' Holds a lower and an upper Long bound, both 0 by default, with Copy and Equals over the pair.
' CTriggerInf and CTargetInf each hold one as ValueMinMax.
Option Explicit On
Option Compare Binary
Option Strict On

Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' Min/Max値データオブジェクト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV60.Device.Constraints")> _
    Public Class CValueMinMax

#Region "定数宣言"

#End Region 'privateメンバ定数宣言

#Region "privateメンバー"

        ''' <summary>最小値</summary>
        Private myMin As Long
        ''' <summary>
        ''' The upper bound, paired with myMin. The setters accept any pair, so Min greater than Max
        ''' is stored as given.
        ''' </summary>
        Private myMax As Long

#End Region 'privateメンバ変数宣言

#Region "publicメンバ"

        ''' <summary>最小値</summary>
        Public Property Min() As Long
            Get
                Return Me.myMin
            End Get
            Set(ByVal Value As Long)
                Me.myMin = Value
            End Set
        End Property

        ''' <summary>最大値</summary>
        Public Property Max() As Long
            Get
                Return Me.myMax
            End Get
            Set(ByVal Value As Long)
                Me.myMax = Value
            End Set
        End Property

#End Region 'publicメンバ

#Region "コンストラクタ"

        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' A new range is 0/0, and it compares equal to any other range left at its defaults.
            myMin = 0
            myMax = 0
        End Sub

#End Region 'コンストラクタ

#Region "Copy"

        ''' <summary>
        ''' オブジェクトコピー生成
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CValueMinMax

            Dim instance As CValueMinMax

            instance = New CValueMinMax

            With instance
                ' Both bounds are value-type Longs, so plain assignment gives an independent copy.
                .Min = Me.Min
                .Max = Me.Max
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
        Public Overloads Function Equals(ByVal objInfo As CValueMinMax) As Boolean
            ' Min is compared first, then Max. For example, 1/5 against 1/6 passes Min and returns
            ' False on Max. objInfo must not be Nothing.
            With objInfo
                If Not Min.Equals(.Min) Then
                    Return False
                End If
                If Not Max.Equals(.Max) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region 'Equals

    End Class
End Namespace
