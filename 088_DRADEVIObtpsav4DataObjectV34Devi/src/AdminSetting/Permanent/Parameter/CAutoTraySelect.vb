Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

''' <summary>
''' AutoTraySelect CAutoTraySelect CA0021 D.9.2
''' </summary>
Public Class CAutoTraySelect

    Private myEnable As String = "False"

    ''' <summary>
    ''' EachTray and PriorityTrayList start as new objects, so Copy and Equals can call into them
    ''' without a Nothing check.
    ''' </summary>
    Private myEachTray As New CEachTray

    Private myPriorityTrayList As New CPriorityTrayCollection

    ''' <summary>
    ''' use check
    ''' </summary>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' each tray
    ''' </summary>
    Public Property EachTray() As CEachTray
        Get
            Return myEachTray
        End Get
        Set(ByVal Value As CEachTray)
            myEachTray = Value
        End Set
    End Property

    ''' <summary>
    ''' Priority of auto
    ''' </summary>
    Public Property PriorityTrayList() As CPriorityTrayCollection
        Get
            Return myPriorityTrayList
        End Get
        Set(ByVal Value As CPriorityTrayCollection)
            myPriorityTrayList = Value
        End Set
    End Property

    ''' <summary>
    ''' Copy this instance of CAutoTraySelect to Other instance
    ''' </summary>
    ''' <returns>Other instance</returns>
    Public Function Copy() As CAutoTraySelect
        Dim Other As CAutoTraySelect = New CAutoTraySelect
        With Other
            .Enable = Me.Enable
            ' EachTray and PriorityTrayList are duplicated through their own Copy and are not
            ' shared with the new instance.
            .EachTray = Me.EachTray.Copy
            .PriorityTrayList = Me.PriorityTrayList.Copy
        End With
        Return Other
    End Function

    ''' <summary>
    ''' Compare this instance with other instance of CAutoTraySelect 
    ''' </summary>
    ''' <returns>TRUE/FALSE</returns>
    Public Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
        ' The checks stop at the first mismatch. Enable is compared as ordinal text, so "false"
        ' and "False" differ.
        With objInfo
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.EachTray.Equals(.EachTray) Then Return False
            If Not Me.PriorityTrayList.Equals(.PriorityTrayList) Then Return False
        End With
        Return True
    End Function

End Class
End Namespace
