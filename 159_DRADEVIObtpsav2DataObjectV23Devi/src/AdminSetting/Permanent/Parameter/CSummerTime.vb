' Holds a summer-time setting as two strings, an enable flag and a value, for serialization. The
' constructor sets the flag to "False" and the value to empty text, Copy duplicates both into a
' new instance, and Equals compares them in order. No Boolean view or parsing is offered, so
' callers see Enable and Value only as text.
Option Explicit On 

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace AdminSetting.Permanent.Parameter

    '*********************************************************************************
    '* [クラス名]                                                                    *
    '*      CSummerTime                                                              *
    '*                                                                               *
    '* [変更履歴]                                                                    *
    '*                                                                               *
    '*********************************************************************************
    <Serializable(), Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSummerTime
#Region "Bindingプロパティ 対応"
#Region "変数"
        ''' <summary>
        ''' Enable
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Value
        ''' </summary>
        Private myValue As String
#End Region

#Region "プロパティ"
        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>Value</summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property
#End Region
#End Region

#Region "関数"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Neither field starts as Nothing, which keeps Equals from throwing on a new instance.
            myEnable = "False"
            myValue = ""
        End Sub

        ''' <summary>
        ''' コピー処理
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSummerTime
            ' The new instance receives the same two strings, so changes to one instance do not
            ' reach the other.
            Dim objInfo As New CSummerTime

            With objInfo
                .Enable = Me.Enable
                .Value = Me.Value
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True:等価 False:等価でない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSummerTime) As Boolean
            ' objInfo must not be Nothing. Both checks are ordinal, so "False" and "false" are
            ' unequal.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If Me.Value.Equals(.Value) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class

End Namespace
