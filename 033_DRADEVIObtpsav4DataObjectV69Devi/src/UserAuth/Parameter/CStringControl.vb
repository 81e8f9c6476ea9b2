' Holds a text value together with a list type and a list button name, all as strings. All three
' start as "". Copy duplicates them into a new instance, and Equals compares them in turn,
' ordinally and case-sensitively, stopping at the first difference.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' CStringControlクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CStringControl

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
        ''' ListType Property
        ''' </summary>
        Public Property ListType() As String
            Set(ByVal value As String)
                Me.myListType = value
            End Set
            Get
                Return Me.myListType
            End Get
        End Property
        Private myListType As String
        ''' <summary>
        ''' ListButtonName Property
        ''' </summary>
        Public Property ListButtonName() As String
            Set(ByVal value As String)
                Me.myListButtonName = value
            End Set
            Get
                Return Me.myListButtonName
            End Get
        End Property
        Private myListButtonName As String

        ''' <summary>
        ''' 生成処理
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Non-Nothing defaults let Equals call Equals on each field directly.
            Me.myValue = ""
            Me.myListType = ""
            Me.myListButtonName = ""
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CStringControl
            ' All fields are immutable strings, so the copy shares no mutable state with this
            ' instance.
            Dim tmpCStringControl As New CStringControl

            With tmpCStringControl
                .Value = Me.Value
                .ListType = Me.ListType
                .ListButtonName = Me.ListButtonName
            End With

            Return tmpCStringControl
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStringControl) As Boolean

            ' objInfo must not be Nothing. "Abc" and "abc" count as different values.
            With objInfo
                If Me.Value.Equals(.Value) = False Then Return False
                If Me.ListType.Equals(.ListType) = False Then Return False
                If Me.ListButtonName.Equals(.ListButtonName) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
