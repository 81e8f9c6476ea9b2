' Holds two strings for a tray or paper-feed entry, Tray1 and Hand, as an XML-serializable
' settings object in the AdminSetting parameter namespace. The constructor sets both to empty
' strings, Copy returns a new instance carrying the same two values, and Equals reports whether
' both values match exactly, character for character.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    '''   トレイ/給紙テーブルのすべてのデータを保持
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CEachTray

        '' トレイ
        Private myTray1 As String

        '' Hand
        Private myHand As String

        ''' <summary>
        ''' トレイ/給紙
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Tray1() As String
            Get
                Return Me.myTray1
            End Get
            Set(ByVal Value As String)
                Me.myTray1 = Value
            End Set
        End Property

        ''' <summary>
        ''' Hand
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hand() As String
            Get
                Return Me.myHand
            End Get
            Set(ByVal Value As String)
                Me.myHand = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both fields start empty so Equals can compare a freshly built instance without
            ' meeting a Nothing value.
            myTray1 = ""
            myHand = ""

        End Sub

        ''' <summary>
        ''' CEachTrayクラスオブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEachTray

            Dim objInfo As New CEachTray

            With objInfo
                .Tray1 = Me.Tray1
                .Hand = Me.Hand
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' CEachTrayクラスオブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CEachTray) As Boolean
            ' The argument must not be Nothing, and Tray1 is checked before Hand, with the first
            ' mismatch returning False. Being an Overloads, this method is chosen only when the
            ' caller passes a CEachTray, not an Object.
            With objInfo
                If Not Me.Tray1.Equals(.Tray1) Then
                    Return False
                End If

                If Not Me.Hand.Equals(.Hand) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
