' Describes a string input setting: its value, display type, keyboard type and Min and Max bounds,
' all kept as text. The constructor sets every field to "". Copy duplicates the fields into a new
' instance, and Equals compares them in order with ordinal, case-sensitive string equality.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' CStringInputControlクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CStringInputControl

        ''' <summary>
        ''' Value Property
        ''' </summary>
        Public Property Value() As String
            Set(ByVal value As String)
                Me.myValue = value
            End Set
            Get
                Return Me.myValue
            End Get
        End Property
        Private myValue As String
        ''' <summary>
        ''' DisplayType Property
        ''' </summary>
        Public Property DisplayType() As String
            Set(ByVal value As String)
                Me.myDisplayType = value
            End Set
            Get
                Return Me.myDisplayType
            End Get
        End Property
        Private myDisplayType As String
        ''' <summary>
        ''' KeyBoardType Property
        ''' </summary>
        Public Property KeyBoardType() As String
            Set(ByVal value As String)
                Me.myKeyBoardType = value
            End Set
            Get
                Return Me.myKeyBoardType
            End Get
        End Property
        Private myKeyBoardType As String
        ''' <summary>
        ''' Min Property
        ''' </summary>
        Public Property Min() As String
            Set(ByVal value As String)
                Me.myMin = value
            End Set
            Get
                Return Me.myMin
            End Get
        End Property
        ''' <summary>
        ''' The bounds are stored as text and are not parsed or checked against each other by this
        ''' class.
        ''' </summary>
        Private myMin As String
        ''' <summary>
        ''' Max Property
        ''' </summary>
        Public Property Max() As String
            Set(ByVal value As String)
                Me.myMax = value
            End Set
            Get
                Return Me.myMax
            End Get
        End Property
        Private myMax As String

        ''' <summary>
        ''' 生成処理
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.myValue = ""
            Me.myDisplayType = ""
            Me.myKeyBoardType = ""
            Me.myMin = ""
            ' Non-Nothing defaults let Equals call Equals on every field without a check.
            Me.myMax = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CStringInputControl
            ' Every field is an immutable string, so the new instance shares no mutable state with
            ' this one.
            Dim tmpCStringInputControl As New CStringInputControl

            With tmpCStringInputControl
                .Value = Me.Value
                .DisplayType = Me.DisplayType
                .KeyBoardType = Me.KeyBoardType
                .Min = Me.Min
                .Max = Me.Max
            End With

            Return tmpCStringInputControl
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStringInputControl) As Boolean

            ' objInfo must not be Nothing. The bounds compare as text, so a Max of "8" and one of
            ' "08" differ.
            With objInfo
                If Me.Value.Equals(.Value) = False Then Return False
                If Me.DisplayType.Equals(.DisplayType) = False Then Return False
                If Me.KeyBoardType.Equals(.KeyBoardType) = False Then Return False
                If Me.Min.Equals(.Min) = False Then Return False
                If Me.Max.Equals(.Max) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
