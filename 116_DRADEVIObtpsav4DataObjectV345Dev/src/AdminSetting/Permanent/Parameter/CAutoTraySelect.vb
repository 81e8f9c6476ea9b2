' Holds an enable flag, a CEachTray object and a CPriorityTrayCollection. Copy takes the flag text
' as is and the two objects from their own Copy, and Equals compares the flag ordinally before
' deferring to the objects' Equals.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAutoTraySelect
        ''' <summary>
        ''' Kept as text with no Boolean view, so Equals treats "False" and "false" as different.
        ''' </summary>
        Private myEnable As String = "False"
        Private myEachTray As New CEachTray
        Private myPriorityTrayList As New CPriorityTrayCollection

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property EachTray() As CEachTray
            Get
                Return myEachTray
            End Get
            Set(ByVal Value As CEachTray)
                myEachTray = Value
            End Set
        End Property
        Public Property PriorityTrayList() As CPriorityTrayCollection
            Get
                Return myPriorityTrayList
            End Get
            Set(ByVal Value As CPriorityTrayCollection)
                myPriorityTrayList = Value
            End Set
        End Property

        Public Function Copy() As CAutoTraySelect
            Dim objCopy As CAutoTraySelect

            objCopy = New CAutoTraySelect

            With objCopy
                .Enable = Me.Enable
                .EachTray = Me.EachTray.Copy
                .PriorityTrayList = Me.PriorityTrayList.Copy
            End With

            Copy = objCopy
        End Function

        Public Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.EachTray.Equals(.EachTray) Then Return False
                ' Checked last, so the collection is compared only when Enable and EachTray
                ' already match.
                If Not Me.PriorityTrayList.Equals(.PriorityTrayList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
