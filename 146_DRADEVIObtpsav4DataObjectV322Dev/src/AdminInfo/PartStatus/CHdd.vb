' Holds the hard disk state as three strings, serialized under the PartStatus namespace: whether
' it is attached, a status, and whether it is in the give-up state. All three start as empty text.
' Equals relies on that because it calls Equals on this object's values. Copy assigns the strings
' into a new instance, and Equals compares them in order.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    <XmlType(Namespace:="DataObjectV322.Device.AdminInfo.PartStatus")> _
    Public Class CHdd
#Region "Constructor"
        ''' <summary>プロパティ値の初期化を行う</summary>
        ''' <remarks>
        ''' Exist,Status,TemporaryRescueを初期化する
        ''' </remarks>
        Public Sub New()
            ' Assigning empty text again after the field initializers leaves the same values, so a
            ' new CHdd equals any other new CHdd.
            Me.myExist = ""
            Me.myStatus = ""
            Me.myTemporaryRescue = ""
        End Sub
#End Region

#Region "Property"
        ''' <summary>HDD装着状態</summary>
        Private myExist As String = ""
        ''' <summary>HDD装着状態</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - HDDを装着している
        ''' false - HDDを装着していない
        ''' </remarks>
        Public Property Exist() As String
            Get
                Return (Me.myExist)
            End Get
            Set(ByVal value As String)
                Me.myExist = value
            End Set
        End Property

        ''' <summary>状態</summary>
        Private myStatus As String = ""
        ''' <summary>状態</summary>
        ''' <remarks>
        ''' NotUseは使わない
        ''' </remarks>
        Public Property Status() As String
            Get
                Return (Me.myStatus)
            End Get
            Set(ByVal value As String)
                ' Status is free text; no value is checked or mapped here.
                Me.myStatus = value
            End Set
        End Property

        '<Mod50>
        ''' <summary>ギブアップ状態の有無</summary>
        Private myTemporaryRescue As String = ""
        ''' <summary>ギブアップ状態の有無</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - ギブアップ状態
        ''' false - 正常状態
        ''' </remarks>
        Public Property TemporaryRescue() As String
            Get
                Return (Me.myTemporaryRescue)
            End Get
            Set(ByVal value As String)
                Me.myTemporaryRescue = value
            End Set
        End Property
        '</Mod50>
#End Region

#Region "Method"
        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCHddオブジェクト</returns>
        Public Function Copy() As CHdd
            Dim obj As CHdd
            Dim temp As New CHdd

            With temp
                .Exist = Me.Exist
                .Status = Me.Status
                .TemporaryRescue = Me.TemporaryRescue
            End With

            obj = temp
            temp = Nothing

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCHddオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CHdd) As Boolean
            ' objInfo must not be Nothing. The comparison is ordinal, so "true" and "True" differ.
            With objInfo
                If Me.Exist.Equals(.Exist) = False Then
                    Return (False)
                End If
                If Me.Status.Equals(.Status) = False Then
                    Return (False)
                End If
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region
    End Class

End Namespace
