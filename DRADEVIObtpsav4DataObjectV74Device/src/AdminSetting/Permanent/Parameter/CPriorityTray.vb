' Holds one priority tray entry as two strings, Index and TrayID, both starting empty. Copy
' duplicates both, and Equals requires both to match ordinally. CPriorityTrayCollection builds its
' own Copy and Equals from these two methods.
Namespace AdminSetting.Permanent.Parameter

    Public Class CPriorityTray

#Region " Members "

        Private myIndex As String
        Private myTrayID As String

#End Region

#Region " Constructor "

        Public Sub New()
            ' Empty strings rather than Nothing allow Equals to be called on a new entry.
            myIndex = ""
            myTrayID = ""
        End Sub

#End Region

#Region " Properties "

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property

        Public Property TrayID() As String
            Get
                Return Me.myTrayID
            End Get
            Set(ByVal Value As String)
                Me.myTrayID = Value
            End Set
        End Property

#End Region

#Region " Methods "

#Region " Copy "

        Public Function Copy() As CPriorityTray
            Dim objCopy As New CPriorityTray

            With objCopy
                .Index = Me.Index
                .TrayID = Me.TrayID
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' Both fields must match exactly, case included. A Nothing argument, or a Nothing field on
        ''' this instance, raises NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPriorityTray) As Boolean

            With objInfo
                If Not Index.Equals(.Index) Then Return False
                If Not TrayID.Equals(.TrayID) Then Return False
            End With

            Return True
        End Function

#End Region
#End Region

    End Class

End Namespace
