' Holds the chosen values of a multiple-selection setting as a CStaticMultipleValueList, together
' with a list type string and a CSelectionList. The constructor creates both lists so that Copy
' and Equals can call into them directly. Copy asks each list for its own copy. Equals combines
' the two lists' comparisons with an ordinal comparison of ListType.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' CStaticMultipleSelectionControlクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleSelectionControl

        ''' <summary>
        ''' ValueList Property
        ''' </summary>
        Public Property ValueList() As CStaticMultipleValueList
            Set(ByVal value As CStaticMultipleValueList)
                Me.myValueList = value
            End Set
            Get
                Return Me.myValueList
            End Get
        End Property
        Private myValueList As CStaticMultipleValueList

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
            ' Both lists are created here. Copy and Equals call into them without checks, so a
            ' Nothing assigned later through the setters would make those calls fail.
            Me.myValueList = New CStaticMultipleValueList
            Me.myListType = ""
            Me.mySelectionList = New CSelectionList
        End Sub
        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CStaticMultipleSelectionControl
            Dim tmpCStaticMultipleSelectionControl As New CStaticMultipleSelectionControl

            With tmpCStaticMultipleSelectionControl
                ' ValueList.Copy rebuilds the value list item by item, so the copy's values can be
                ' changed without touching this instance.
                .ValueList = Me.ValueList.Copy
                .ListType = Me.ListType
                .SelectionList = Me.SelectionList.Copy
            End With

            Return tmpCStaticMultipleSelectionControl
        End Function
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CStaticMultipleSelectionControl) As Boolean

            With objInfo
                ' This resolves to CStaticMultipleValueList's typed Equals, which is
                ' order-sensitive, so the same values in another order make the controls differ.
                If Me.ValueList.Equals(.ValueList) = False Then Return False
                If Me.ListType.Equals(.ListType) = False Then Return False
                If Me.SelectionList.Equals(.SelectionList) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
