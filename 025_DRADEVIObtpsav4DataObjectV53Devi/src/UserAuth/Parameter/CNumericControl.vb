' Describes a numeric input control through four strings: the current value, a display type, and
' the minimum and maximum. Nothing here parses them or checks that the value lies between Min and
' Max; they are stored, copied and compared purely as text. CMiddleServerControl holds one
' instance and relies on Copy and Equals when it duplicates or compares a field.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 数字入力コントロール
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV53.Device.UserAuth.Parameter")> _
    Public Class CNumericControl

        ''' <summary>
        ''' 選択した値
        ''' </summary>
        Private myValue As String = ""
        ''' <summary>
        ''' 選択した値
        ''' </summary>
        Public Property Value() As String
            Get
                ' Value is text, so "5" and "5.0" are distinct values even though they name the
                ' same number.
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        ''' <summary>
        ''' 表示選択
        ''' </summary>
        Private myDisplayType As String = ""
        ''' <summary>
        ''' 表示選択
        ''' </summary>
        Public Property DisplayType() As String
            Get
                Return myDisplayType
            End Get
            Set(ByVal Value As String)
                myDisplayType = Value
            End Set
        End Property

        ''' <summary>
        ''' 最小値
        ''' </summary>
        Private myMin As String = ""
        ''' <summary>
        ''' 最小値
        ''' </summary>
        Public Property Min() As String
            Get
                ' Min and Max keep whatever text they are given, an empty string included, and no
                ' relation such as Min not exceeding Max is enforced.
                Return myMin
            End Get
            Set(ByVal Value As String)
                myMin = Value
            End Set
        End Property

        ''' <summary>
        ''' 最大値
        ''' </summary>
        Private myMax As String = ""
        ''' <summary>
        ''' 最大値
        ''' </summary>
        Public Property Max() As String
            Get
                Return myMax
            End Get
            Set(ByVal Value As String)
                myMax = Value
            End Set
        End Property

        ''' <summary>
        ''' コピーを作成します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CNumericControl
            ' A new instance receives the same four strings; because strings are immutable, the
            ' copy is independent of the source.
            Dim wObj As New CNumericControl
            With wObj
                .Value = Me.Value
                .DisplayType = Me.DisplayType
                .Min = Me.Min
                .Max = Me.Max
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' 等価比較を実行します
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True:等しい False:それ以外</returns>
        Public Overloads Function Equals(ByVal objInfo As CNumericControl) As Boolean
            ' The argument must not be Nothing. Fields are checked in the order Value,
            ' DisplayType, Min, Max, and a Min of "1" against "01" already makes the result False.
            With objInfo
                If Not Value.Equals(.Value) Then
                    Return False
                End If
                If Not DisplayType.Equals(.DisplayType) Then
                    Return False
                End If
                If Not Min.Equals(.Min) Then
                    Return False
                End If
                If Not Max.Equals(.Max) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
