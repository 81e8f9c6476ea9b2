' Describes a selection control holding a single value: a value string, a list-type string, and a
' CSelectionList of offered entries. The constructor sets both strings to empty and creates an
' empty list, which Copy and Equals need because they dereference all three members. Copy
' duplicates the entry list with CSelectionList.Copy. Equals checks Value, then ListType, then the
' list, and stops at the first difference.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' staticSelectionControl情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CStaticSelectionControl

        Private myValue As String
        Private myListType As String
        ''' <summary>
        ''' Assigning Nothing through SelectionList makes Copy and Equals on this instance throw
        ''' NullReferenceException.
        ''' </summary>
        Private mySelectionList As CSelectionList

        ''' <summary>
        '''  Get/Setプロパティ：Value <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>Value</returns>
        ''' <remarks></remarks>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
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
        ''' staticSelectionControl情報クラスの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myValue = ""
            myListType = ""
            mySelectionList = New CSelectionList
        End Sub

        ''' <summary>
        ''' staticSelectionControl情報クラスの内容を複製する
        ''' </summary>
        ''' <returns>staticSelectionControl情報クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStaticSelectionControl

            Dim objStaticSelection As New CStaticSelectionControl

            With objStaticSelection
                .Value = Me.Value
                .ListType = Me.ListType
                ' The list is copied, not shared, so adding an entry to the copy leaves this
                ' instance unchanged. The strings can be assigned directly because they are
                ' immutable.
                .SelectionList = Me.SelectionList.Copy()
            End With

            Return objStaticSelection

        End Function

        ''' <summary>
        ''' staticSelectionControl情報クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較staticSelectionControl情報クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStaticSelectionControl) As Boolean

            ' objInfo must not be Nothing, and Value and ListType here must not be Nothing, or the
            ' call throws instead of returning False.
            With objInfo

                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If

                If Not Me.ListType.Equals(.ListType) Then
                    Return False
                End If

                ' If the other instance's list is Nothing this returns False. Otherwise entries
                ' are compared by ID and Name at matching positions.
                If Not Me.SelectionList.Equals(.SelectionList) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
