' Stores two bin settings as plain strings, Tray1 and Tray2, for XML serialization. Both start
' empty and Copy assigns them to a new instance. Equals returns True only when both strings match
' ordinally, checking Tray1 first.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' BINクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CBinSetting
        ''' <summary>
        ''' BIN設定１
        ''' </summary>
        ''' <remarks></remarks>
        Dim myTray1 As String
        Public Property Tray1() As String
            Get
                Return myTray1
            End Get
            Set(ByVal Value As String)
                myTray1 = Value
            End Set
        End Property

        ''' <summary>
        ''' BIN設定２
        ''' </summary>
        ''' <remarks></remarks>
        Dim myTray2 As String
        Public Property Tray2() As String
            Get
                Return myTray2
            End Get
            Set(ByVal Value As String)
                myTray2 = Value
            End Set
        End Property

        ''' <summary>
        ''' 初期値
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Empty defaults keep Equals from calling String.Equals on Nothing. An instance whose
            ' properties were set to Nothing would throw there.
            myTray1 = ""
            myTray2 = ""
        End Sub

        ''' <summary>
        ''' コピー生成<br/>
        ''' 内容を複製したインスタンスを生成する
        ''' </summary>
        ''' <returns>生成されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBinSetting
            Dim objInfo As New CBinSetting()
            With objInfo
                ' String assignment is enough for an independent copy because strings are
                ' immutable.
                .Tray1 = Tray1
                .Tray2 = Tray2
            End With

            Return (objInfo)
        End Function

        ''' <summary>
        ''' 同一性評価<br/>
        ''' 引数のインスタンスと内容について同一かを評価する
        ''' </summary>
        ''' <param name="objInfo">評価対象のインスタンス</param>
        ''' <returns>評価結果</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CBinSetting) As Boolean
            With objInfo
                ' The argument must not be Nothing. Case matters, so "A" against "a" makes the
                ' result False.
                If Me.Tray1.Equals(.Tray1) = False Then
                    Return (False)
                End If
                If Me.Tray2.Equals(.Tray2) = False Then
                    Return (False)
                End If

            End With

            Return (True)
        End Function


    End Class

End Namespace
