' Holds seven operation-lock flags as strings, next to a collection of protected copy programs.
' Copy assigns the strings directly, since strings are immutable, and takes the collection from
' its own Copy. Equals walks the same eight members in declaration order and stops at the first
' difference. Every string starts empty and the collection is created with the instance, so a new
' object can be copied and compared at once. Any member added later must also be added to both
' Copy and Equals, or it will be skipped.
Namespace AdminSetting.Permanent
Public Class COperationLevel
    ''' <summary>
    ''' Created with the instance because Copy and Equals call methods on this collection without a
    ''' null check.
    ''' </summary>
    Private myProtectCopyProgramList As New Parameter.CProtectCopyProgramCollection
    ''' <summary>
    ''' The lock flags are free-form strings; nothing here restricts them to particular values, and
    ''' Equals compares them ordinally and case-sensitively.
    ''' </summary>
    Private myMagnificationLock As String = ""
    Private myOverlayLock As String = ""
    Private myAddressLock As String = ""
    Private myDeleteJobLock As String = ""
    Private myPriorityJobChangeLock As String = ""
    Private myDirectEditAddressLock As String = ""
    Private myFromAddressLock As String = ""


    Public Property ProtectCopyProgramList() As Parameter.CProtectCopyProgramCollection
        Get
            Return myProtectCopyProgramList
        End Get
        Set(ByVal Value As Parameter.CProtectCopyProgramCollection)
            myProtectCopyProgramList = Value
        End Set
    End Property
    Public Property MagnificationLock() As String
        Get
            Return myMagnificationLock
        End Get
        Set(ByVal Value As String)
            myMagnificationLock = Value
        End Set
    End Property
    Public Property OverlayLock() As String
        Get
            Return myOverlayLock
        End Get
        Set(ByVal Value As String)
            myOverlayLock = Value
        End Set
    End Property
    Public Property AddressLock() As String
        Get
            Return myAddressLock
        End Get
        Set(ByVal Value As String)
            myAddressLock = Value
        End Set
    End Property
    Public Property DeleteJobLock() As String
        Get
            Return myDeleteJobLock
        End Get
        Set(ByVal Value As String)
            myDeleteJobLock = Value
        End Set
    End Property
    Public Property PriorityJobChangeLock() As String
        Get
            Return myPriorityJobChangeLock
        End Get
        Set(ByVal Value As String)
            myPriorityJobChangeLock = Value
        End Set
    End Property
    Public Property DirectEditAddressLock() As String
        Get
            Return myDirectEditAddressLock
        End Get
        Set(ByVal Value As String)
            myDirectEditAddressLock = Value
        End Set
    End Property
    Public Property FromAddressLock() As String
        Get
            Return myFromAddressLock
        End Get
        Set(ByVal Value As String)
            myFromAddressLock = Value
        End Set
    End Property

    Public Function Copy() As COperationLevel
        Dim objCopy As New COperationLevel

        With objCopy
            ' The only member copied through a Copy method. Whether the clone's collection shares
            ' items with this one is decided by CProtectCopyProgramCollection.Copy.
            .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy
            .MagnificationLock = Me.MagnificationLock
            .OverlayLock = Me.OverlayLock
            .AddressLock = Me.AddressLock
            .DeleteJobLock = Me.DeleteJobLock
            .PriorityJobChangeLock = Me.PriorityJobChangeLock
            .DirectEditAddressLock = Me.DirectEditAddressLock
            .FromAddressLock = Me.FromAddressLock
        End With

        Return objCopy
    End Function

    ''' <summary>
    ''' Checks the collection first, then the seven lock strings, and returns False at the first
    ''' difference. A lock string set to Nothing on Me throws when reached, while Nothing on
    ''' objInfo's side just makes String.Equals return False.
    ''' </summary>
    Public Function Equals(objInfo As COperationLevel) As Boolean
        With Me
            If Not .ProtectCopyProgramList.Equals(objInfo.ProtectCopyProgramList) Then
                Return False
            ElseIf Not .MagnificationLock.Equals(objInfo.MagnificationLock) Then
                Return False
            ElseIf Not .OverlayLock.Equals(objInfo.OverlayLock) Then
                Return False
            ElseIf Not .AddressLock.Equals(objInfo.AddressLock) Then
                Return False
            ElseIf Not .DeleteJobLock.Equals(objInfo.DeleteJobLock) Then
                Return False
            ElseIf Not .PriorityJobChangeLock.Equals(objInfo.PriorityJobChangeLock) Then
                Return False
            ElseIf Not .DirectEditAddressLock.Equals(objInfo.DirectEditAddressLock) Then
                Return False
            ElseIf Not .FromAddressLock.Equals(objInfo.FromAddressLock) Then
                Return False
            End If
        End With

        Return True
    End Function

End Class
End Namespace
