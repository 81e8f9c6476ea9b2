' Holds three string settings for a list-style string control: a value, a list type and a list
' button name, as a plain XML-serializable data object in the
' DataObjectV54.Device.UserAuth.Parameter namespace. The constructor fills every field with an
' empty string. Copy builds a field-by-field clone. The typed Equals compares all three fields, so
' a clone equals its source until either side is changed.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' StringControl情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CStringControl

        ''' <summary>
        ''' All three fields start as empty strings rather than Nothing; Equals depends on that
        ''' because it calls String.Equals on this instance's values without a null check.
        ''' </summary>
        Private myValue As String
        Private myListType As String
        Private myListButtonName As String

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
        '''  Get/Setプロパティ：ListButtonName <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>ListButtonName</returns>
        ''' <remarks></remarks>
        Public Property ListButtonName() As String
            Get
                Return myListButtonName
            End Get
            Set(ByVal value As String)
                myListButtonName = value
            End Set
        End Property

        ''' <summary>
        ''' StringControl情報クラスの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            myValue = ""
            myListType = ""
            myListButtonName = ""
        End Sub

        ''' <summary>
        ''' StringControl情報クラスの内容を複製する
        ''' </summary>
        ''' <returns>StringControl情報クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStringControl

            ' Strings are immutable, so copying the references gives a clone that later property
            ' sets on either object cannot affect.
            Dim objStringControl As New CStringControl

            With objStringControl
                .Value = Me.Value
                .ListType = Me.ListType
                .ListButtonName = Me.ListButtonName
            End With

            Return objStringControl

        End Function

        ''' <summary>
        ''' StringControl情報クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較StringControl情報クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStringControl) As Boolean

            ' The comparison is ordinal and case-sensitive and stops at the first differing field.
            ' Because this is an overload taking CStringControl, callers holding an Object
            ' reference still get reference equality from Object.Equals. A Nothing argument, or a
            ' field set to Nothing on this side, raises NullReferenceException.
            With objInfo

                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If

                If Not Me.ListType.Equals(.ListType) Then
                    Return False
                End If

                If Not Me.ListButtonName.Equals(.ListButtonName) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
