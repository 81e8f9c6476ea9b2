' Combines an enable flag held as text, a per-tray child object and a priority tray collection.
' The constructor sets Enable to the text "False" and creates both children. Copy assigns the
' string and asks each child for its own Copy. Equals compares the three members in order and
' stops at the first mismatch.
Namespace AdminSetting.Permanent.Parameter
Public Class CAutoTraySelect

#Region "<<Const>>"
#End Region

#Region "<<Variable>>"
    Private myEnable As String
    Private myEachTray As CEachTray
    Private myPriorityTrayList As CPriorityTrayCollection
#End Region

#Region "<<Properties>>"
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal value As String)
            Me.myEnable = value
        End Set
    End Property

    Public Property EachTray() As CEachTray
        Get
            Return Me.myEachTray
        End Get
        Set(ByVal value As CEachTray)
            Me.myEachTray = value
        End Set
    End Property

    Public Property PriorityTrayList() As CPriorityTrayCollection
        Get
            Return Me.myPriorityTrayList
        End Get
        Set(ByVal value As CPriorityTrayCollection)
            Me.myPriorityTrayList = value
        End Set
    End Property
#End Region

#Region "<<Constructor>>"
    Public Sub New()
        ' Enable is free text, and nothing here converts it to Boolean, so Equals treats "False"
        ' and "false" as different values.
        Me.myEnable = "False"
        Me.myEachTray = New CEachTray
        Me.myPriorityTrayList = New CPriorityTrayCollection
    End Sub
#End Region

#Region "<<Methods>>"
    Public Function Copy() As CAutoTraySelect
        Dim objCopy As New CAutoTraySelect
        With objCopy
            .Enable = Me.Enable
            .EachTray = Me.EachTray.Copy()
            .PriorityTrayList = Me.PriorityTrayList.Copy()
        End With
        Copy = objCopy
    End Function

    ''' <summary>
    ''' objInfo, Enable and both children on this side must be non-Nothing, or a
    ''' NullReferenceException follows.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.EachTray.Equals(.EachTray) Then Return False
            If Not Me.PriorityTrayList.Equals(.PriorityTrayList) Then Return False
        End With
        Return True
    End Function
#End Region

#Region "<<Enum>>"

#End Region

End Class
End Namespace
