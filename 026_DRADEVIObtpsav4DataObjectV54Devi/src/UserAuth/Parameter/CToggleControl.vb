' Describes a two-state toggle control: a Boolean value plus the display names of its true and
' false buttons, serialized under the same XML namespace as the other parameter classes. The
' constructor sets Value to False and both names to empty strings. Copy clones all three fields,
' and the typed Equals requires the state and both button names to match.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Namespace UserAuth.Parameter

    ''' <summary>
    ''' ToggleControl情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV54.Device.UserAuth.Parameter")> _
    Public Class CToggleControl

        ''' <summary>
        ''' A Boolean, so unlike the string fields it can never be Nothing and compares by value.
        ''' </summary>
        Private myValue As Boolean
        Private myTrueButtonName As String
        Private myFalseButtonName As String

        ''' <summary>
        '''  Get/Setプロパティ：Value <br/>
        ''' </summary>
        ''' <value>Boolean</value>
        ''' <returns>Value</returns>
        ''' <remarks></remarks>
        Public Property Value() As Boolean
            Get
                Return myValue
            End Get
            Set(ByVal value As Boolean)
                myValue = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：TrueButtonName <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>TrueButtonName</returns>
        ''' <remarks></remarks>
        Public Property TrueButtonName() As String
            Get
                Return myTrueButtonName
            End Get
            Set(ByVal value As String)
                myTrueButtonName = value
            End Set
        End Property

        ''' <summary>
        '''  Get/Setプロパティ：FalseButtonName <br/>
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>FalseButtonName</returns>
        ''' <remarks></remarks>
        Public Property FalseButtonName() As String
            Get
                Return myFalseButtonName
            End Get
            Set(ByVal value As String)
                myFalseButtonName = value
            End Set
        End Property

        ''' <summary>
        ''' ToggleControl情報クラスの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty button names rather than Nothing keep the String.Equals calls in Equals from
            ' throwing on a freshly built instance.
            myValue = False
            myTrueButtonName = ""
            myFalseButtonName = ""
        End Sub

        ''' <summary>
        ''' ToggleControl情報クラスの内容を複製する
        ''' </summary>
        ''' <returns>ToggleControl情報クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CToggleControl

            Dim objToggleControl As New CToggleControl

            With objToggleControl
                .Value = Me.Value
                .TrueButtonName = Me.TrueButtonName
                .FalseButtonName = Me.FalseButtonName
            End With

            Return objToggleControl

        End Function

        ''' <summary>
        ''' CToggleControl情報クラスの内容を比較する
        ''' </summary>
        ''' <param name="objInfo">比較CToggleControl情報クラス</param>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CToggleControl) As Boolean

            ' Value compares with Boolean.Equals and the names compare case-sensitively; for
            ' example, two toggles that are both False but have TrueButtonName "ON" and "On" are
            ' unequal. A Nothing argument raises NullReferenceException, and calls made through
            ' Object.Equals do not reach this overload.
            With objInfo

                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If

                If Not Me.TrueButtonName.Equals(.TrueButtonName) Then
                    Return False
                End If

                If Not Me.FalseButtonName.Equals(.FalseButtonName) Then
                    Return False
                End If

            End With

            ' Reached only when the state and both names match.
            Return True

        End Function

    End Class
End Namespace
