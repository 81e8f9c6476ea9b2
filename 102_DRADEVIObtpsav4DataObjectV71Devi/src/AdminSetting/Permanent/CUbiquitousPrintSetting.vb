' Groups three nested parameter objects (storage function, client function and group settings)
' into one setting. Its Copy and Equals delegate member by member to each child's own Copy and
' Equals. Each child is created along with the instance, so both methods work on a fresh object
' without Nothing checks.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    Public Class CUbiquitousPrintSetting
        Private myStorageFuncSetting As Parameter.CStorageFuncSetting = New Parameter.CStorageFuncSetting
        Property StorageFuncSetting() As Parameter.CStorageFuncSetting
            Get
                Return myStorageFuncSetting
            End Get
            Set(ByVal value As Parameter.CStorageFuncSetting)
                myStorageFuncSetting = value
            End Set
        End Property
        Private myClientFuncSetting As Parameter.CClientFuncSetting = New Parameter.CClientFuncSetting
        Property ClientFuncSetting() As Parameter.CClientFuncSetting
            Get
                Return myClientFuncSetting
            End Get
            Set(ByVal value As Parameter.CClientFuncSetting)
                myClientFuncSetting = value
            End Set
        End Property
        Private myGroupSetting As Parameter.CGroupSetting = New Parameter.CGroupSetting
        Property GroupSetting() As Parameter.CGroupSetting
            Get
                Return myGroupSetting
            End Get
            Set(ByVal value As Parameter.CGroupSetting)
                myGroupSetting = value
            End Set
        End Property
        Function Copy() As CUbiquitousPrintSetting
            Dim objCopy As CUbiquitousPrintSetting = New CUbiquitousPrintSetting()
            ' Each child is replaced by the result of its own Copy, never by the reference held
            ' here.
            objCopy.StorageFuncSetting = Me.StorageFuncSetting.Copy()
            objCopy.ClientFuncSetting = Me.ClientFuncSetting.Copy()
            objCopy.GroupSetting = Me.GroupSetting.Copy()
            Return objCopy
        End Function
        ''' <summary>
        ''' Typed overload that checks storage, then client, then group, and returns False at the
        ''' first child whose Equals fails, so later children are not compared. objInfo and this
        ''' side's children must not be Nothing.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CUbiquitousPrintSetting) As Boolean
            With objInfo
                If Not (Me.StorageFuncSetting.Equals(.StorageFuncSetting)) Then
                    Return False
                End If
                If Not (Me.ClientFuncSetting.Equals(.ClientFuncSetting)) Then
                    Return False
                End If
                If Not (Me.GroupSetting.Equals(.GroupSetting)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
