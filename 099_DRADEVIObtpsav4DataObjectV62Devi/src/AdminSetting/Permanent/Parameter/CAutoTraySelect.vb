' Combines an on/off flag kept as text, per-tray settings and a tray collection that sets
' priority. Copy keeps the flag string and takes both children from their own Copy. Equals checks
' the flag, the trays, then the priority list, and stops at the first mismatch.
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 自動トレイアプリの給紙設定
    ''' </summary>
    Public Class CAutoTraySelect

        ''' <summary>
        ''' The default is the text "False". Equals compares it ordinally, so its spelling matters.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' 自動用紙選択は指定が有効まはた無視する
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Private myEachTray As New CEachTray
        ''' <summary>
        ''' 各トレイ設定
        ''' </summary>
        Public Property EachTray() As CEachTray
            Get
                Return Me.myEachTray
            End Get
            Set(ByVal Value As CEachTray)
                Me.myEachTray = Value
            End Set
        End Property

        Private myPriorityTrayList As New CPriorityTrayCollection
        ''' <summary>
        ''' 自動用紙選択の優先順設定
        ''' </summary>
        Public Property PriorityTrayList() As CPriorityTrayCollection
            Get
                Return Me.myPriorityTrayList
            End Get
            Set(ByVal Value As CPriorityTrayCollection)
                Me.myPriorityTrayList = Value
            End Set
        End Property

        Public Function Copy() As CAutoTraySelect
            Dim objReturn As New CAutoTraySelect

            With objReturn

                .Enable = Me.Enable
                .EachTray = Me.EachTray.Copy()
                .PriorityTrayList = Me.PriorityTrayList.Copy()

            End With

            Return objReturn
        End Function

        Public Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean

            With objInfo

                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.EachTray.Equals(.EachTray) = False Then Return False
                ' Whether the order of entries counts is decided by the collection's own Equals. A
                ' Nothing argument throws before any comparison runs.
                If Me.PriorityTrayList.Equals(.PriorityTrayList) = False Then Return False

            End With

            Return True
        End Function
    End Class
End Namespace
