' Holds a single selected value, a list type and a CSelectionList of options for a static
' selection setting. Value and ListType start as "", and the selection list is created in the
' constructor. Copy asks the list for its own copy. Equals compares the two strings ordinally
' before handing over to the list's Equals.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' CStaticSelectionControlクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CStaticSelectionControl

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
        ''' SelectionList Property
        ''' </summary>
        Public Property SelectionList() As CSelectionList
            Set(ByVal value As CSelectionList)
                Me.mySelectionList = value
            End Set
            Get
                Return Me.mySelectionList
            End Get
        End Property
        Private mySelectionList As CSelectionList


        ''' <summary>
        ''' 生成処理
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.myValue = ""
            Me.myListType = ""
            ' The list is created here so that Copy and Equals can call it without a Nothing
            ' check.
            Me.mySelectionList = New CSelectionList
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CStaticSelectionControl
            Dim tmpCStaticSelectionControl As New CStaticSelectionControl

            With tmpCStaticSelectionControl
                .Value = Me.Value
                .ListType = Me.ListType
                ' Unlike the two strings, the selection list goes through its own Copy instead of
                ' being assigned.
                .SelectionList = Me.SelectionList.Copy
            End With

            Return tmpCStaticSelectionControl
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStaticSelectionControl) As Boolean

            With objInfo
                ' objInfo must not be Nothing. The first differing member ends the comparison, and
                ' the string checks are case-sensitive.
                If Me.Value.Equals(.Value) = False Then Return False
                If Me.ListType.Equals(.ListType) = False Then Return False
                If Me.SelectionList.Equals(.SelectionList) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
