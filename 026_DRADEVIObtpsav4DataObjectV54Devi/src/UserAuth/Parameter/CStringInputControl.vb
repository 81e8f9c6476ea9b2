' Holds the settings of a string input control, kept as strings for XML serialization: its value,
' a display type, a keyboard type, and minimum and maximum bounds. The constructor starts every
' field at an empty string. Copy clones all five fields into a new instance, and the typed Equals
' compares all five, so a fresh clone equals its source. Min and Max are stored as text, and
' nothing here parses them or checks them against Value.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' stringInputControl情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CStringInputControl

        Private myValue As String
        Private myDisplayType As String
        Private myKeyBoardType As String
        ''' <summary>
        ''' Min and Max are opaque strings in this class: no numeric parsing or ordering check
        ''' happens, so a Min larger than Max is stored as given.
        ''' </summary>
        Private myMin As String
        Private myMax As String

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
        '''  Get/Setプロパティ：DisplayType <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>DisplayType</returns>
        ''' <remarks></remarks>
        Public Property DisplayType() As String
            Get
                Return myDisplayType
            End Get
            Set(ByVal value As String)
                myDisplayType = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：KeyBoardType <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>KeyBoardType</returns>
        ''' <remarks></remarks>
        Public Property KeyBoardType() As String
            Get
                Return myKeyBoardType
            End Get
            Set(ByVal value As String)
                myKeyBoardType = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：Min <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>Min</returns>
        ''' <remarks></remarks>
        Public Property Min() As String
            Get
                Return myMin
            End Get
            Set(ByVal value As String)
                myMin = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：Max <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>Max</returns>
        ''' <remarks></remarks>
        Public Property Max() As String
            Get
                Return myMax
            End Get
            Set(ByVal value As String)
                myMax = value
            End Set
        End Property

        ''' <summary>
        ''' stringInputControl情報クラスの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty strings instead of Nothing keep Equals from throwing on a default-constructed
            ' instance, since Equals calls String.Equals on each of these fields.
            myValue = ""
            myDisplayType = ""
            myKeyBoardType = ""
            myMin = ""
            myMax = ""
        End Sub

        ''' <summary>
        ''' stringInputControl情報クラスの内容を複製する
        ''' </summary>
        ''' <returns>stringInputControl情報クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CStringInputControl

            ' Each property is assigned through its setter; because strings are immutable, sharing
            ' them leaves the copy independent of the source.
            Dim objStringInput As New CStringInputControl

            With objStringInput
                .Value = Me.Value
                .DisplayType = Me.DisplayType
                .KeyBoardType = Me.KeyBoardType
                .Min = Me.Min
                .Max = Me.Max

            End With

            Return objStringInput

        End Function

        ''' <summary>
        ''' stringInputControl情報クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較stringInputControl情報クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CStringInputControl) As Boolean

            ' Fields are compared in declaration order with case-sensitive ordinal String.Equals,
            ' and the method returns False at the first mismatch; for example, Min "1" against
            ' "01" counts as different. Passing Nothing raises NullReferenceException, and as an
            ' overload this method is not used by code that calls Object.Equals.
            With objInfo

                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If

                If Not Me.DisplayType.Equals(.DisplayType) Then
                    Return False
                End If

                If Not Me.KeyBoardType.Equals(.KeyBoardType) Then
                    Return False
                End If

                If Not Me.Min.Equals(.Min) Then
                    Return False
                End If

                If Not Me.Max.Equals(.Max) Then
                    Return False
                End If

            End With

            ' Reached only when all five fields match.
            Return True

        End Function

    End Class

End Namespace
