' Holds automatic tray selection: an enabled flag as text, a per-tray settings object and a
' collection of priority tray entries. Copy keeps the string and duplicates the two objects
' through their own Copy. Equals compares the three in the same order, returning False at the
' first mismatch.
Namespace AdminSetting.Permanent.Parameter
    Public Class CAutoTraySelect
#Region "Member Variable"
        ''' <summary>
        ''' Default "False" as text. Nothing here converts it, so any string the caller sets is
        ''' stored and compared exactly as given.
        ''' </summary>
        Private myEnable As String = "False"
        Private myEachTray As New CEachTray
        ''' <summary>
        ''' Both children start as new instances, so Copy and Equals can call into them on a fresh
        ''' object.
        ''' </summary>
        Private myPriorityTrayList As New CPriorityTrayCollection
#End Region

#Region "Property"
        '----------------------------------------------------------------------------------------------------
        '　機能：Enable
        '----------------------------------------------------------------------------------------------------
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：EachTray
        '----------------------------------------------------------------------------------------------------
        Public Property EachTray() As CEachTray
            Get
                Return Me.myEachTray
            End Get
            Set(ByVal Value As CEachTray)
                Me.myEachTray = Value
            End Set
        End Property

        '----------------------------------------------------------------------------------------------------
        '　機能：PriorityTrayList
        '----------------------------------------------------------------------------------------------------
        Public Property PriorityTrayList() As CPriorityTrayCollection
            Get
                Return Me.myPriorityTrayList
            End Get
            Set(ByVal Value As CPriorityTrayCollection)
                Me.myPriorityTrayList = Value
            End Set
        End Property

#End Region

#Region "IClone"
        '----------------------------------------------------------------------------------------------------
        '　機能：Copy
        '----------------------------------------------------------------------------------------------------
        Public Function Copy() As CAutoTraySelect
            Dim dest As New CAutoTraySelect

            With dest
                .Enable = Me.Enable
                .EachTray = Me.EachTray.Copy
                .PriorityTrayList = Me.PriorityTrayList.Copy
            End With

            Return dest
        End Function

        '----------------------------------------------------------------------------------------------------
        '　機能：Equals
        '----------------------------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CAutoTraySelect) As Boolean
            ' objInfo must not be Nothing. Whether the order of list entries matters for equality
            ' depends on CPriorityTrayCollection.Equals.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.EachTray.Equals(.EachTray) = False Then
                    Return False
                End If
                If Me.PriorityTrayList.Equals(.PriorityTrayList) = False Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
