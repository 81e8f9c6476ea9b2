' Describes a selection control that holds several values: a CStaticMultipleValueList of value
' strings, a list-type string, and a CSelectionList of offered entries. The constructor creates
' both lists empty and sets ListType to an empty string, so Copy and Equals, which dereference all
' three members, work on a new instance. Copy deep-copies both lists through their own Copy
' methods. Equals delegates to the Equals overloads of the two list types and to String.Equals for
' ListType.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' StaticMultipleSelectionControl情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CStaticMultipleSelectionControl

        ''' <summary>
        ''' The setters accept Nothing. Once ValueList or SelectionList is Nothing, Copy and Equals
        ''' on this instance throw NullReferenceException.
        ''' </summary>
        Private myValueList As CStaticMultipleValueList
        Private myListType As String
        Private mySelectionList As CSelectionList

        ''' <summary>
        '''  Get/Setプロパティ：ValueList <br/>
        ''' </summary>
        ''' <value>CStaticMultipleValueList</value>
        ''' <returns>ValueList</returns>
        ''' <remarks></remarks>
        Public Property ValueList() As CStaticMultipleValueList
            Get
                Return myValueList
            End Get
            Set(ByVal value As CStaticMultipleValueList)
                myValueList = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：ListType <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>ListType</returns>
        ''' <remarks></remarks>
        Public Property ListType() As String
            Get
                Return myListType
            End Get
            Set(ByVal value As String)
                myListType = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：SelectionList <br/>
        ''' </summary>
        ''' <value>CSelectionList</value>
        ''' <returns>SelectionList</returns>
        ''' <remarks></remarks>
        Public Property SelectionList() As CSelectionList
            Get
                Return mySelectionList
            End Get
            Set(ByVal value As CSelectionList)
                mySelectionList = value
            End Set
        End Property

        ''' <summary>
        ''' StaticMultipleSelectionControl情報クラスの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myValueList = New CStaticMultipleValueList
            myListType = ""
            mySelectionList = New CSelectionList
        End Sub

        ''' <summary>
        ''' StaticMultipleSelectionControl情報クラスの内容を複製する
        ''' </summary>
        ''' <returns>StaticMultipleSelectionControl情報クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStaticMultipleSelectionControl

            Dim objStaticMultipleSelection As New CStaticMultipleSelectionControl

            With objStaticMultipleSelection
                ' Calling each list's Copy instead of assigning the reference keeps the two
                ' instances from sharing a list, so adding to one does not change the other.
                .ValueList = Me.ValueList.Copy()
                .ListType = Me.ListType
                .SelectionList = Me.SelectionList.Copy()

            End With

            Return objStaticMultipleSelection

        End Function

        ''' <summary>
        ''' StaticMultipleSelectionControl情報クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較StaticMultipleSelectionControl情報クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStaticMultipleSelectionControl) As Boolean

            ' objInfo itself must not be Nothing. A Nothing list on the other side only makes that
            ' list's Equals return False.
            With objInfo

                ' Value lists are compared position by position, so the same strings in a
                ' different order count as different.
                If Not Me.ValueList.Equals(.ValueList) Then
                    Return False
                End If

                If Not Me.ListType.Equals(.ListType) Then
                    Return False
                End If

                ' Entries are compared by ID and Name, in order, via CSelectionList.Equals.
                If Not Me.SelectionList.Equals(.SelectionList) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
