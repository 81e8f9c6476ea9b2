' Holds operation-lock settings: a collection of copy-program protection entries plus seven lock
' flags kept as strings. Copy builds a new instance, takes the collection from its own Copy and
' assigns the strings directly. Equals checks the collection first and then the seven strings in
' declared order, returning False at the first mismatch. Any new lock field has to be added to
' both methods, or clones will drop it and comparisons will ignore it.
Namespace AdminSetting.Permanent
''' <summary>
''' COperationLevelの概要の説明です
''' </summary>
Public Class COperationLevel
#Region "Member"
    ''' <summary>コピー操作禁止設定</summary>
    Private myProtectCopyProgramList As New Parameter.CProtectCopyProgramCollection
    ''' <summary>
    ''' None of these seven flags has a summary. Each starts as "" and is stored, copied and
    ''' compared as raw text, with no check that it holds any particular value.
    ''' </summary>
    Private myMagnificationLock As String = ""
    Private myOverlayLock As String = ""
    Private myAddressLock As String = ""
    Private myDeleteJobLock As String = ""
    Private myPriorityJobChangeLock As String = ""
    Private myDirectEditAddressLock As String = ""
    Private myFromAddressLock As String = ""
#End Region

#Region "Property"
    ''' <summary>コピー操作禁止設定</summary>
    Public Property ProtectCopyProgramList() As Parameter.CProtectCopyProgramCollection
        Get
            Return myProtectCopyProgramList
        End Get
        Set(ByVal Value As Parameter.CProtectCopyProgramCollection)
            ' Stores the collection reference as given. It must not be Nothing, because Copy and
            ' Equals call into it.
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

#End Region

#Region "Function"

    ''' <summary>
    ''' オブジェクトを複製する
    ''' </summary>
    ''' <returns>COperationLevelオブジェクト</returns>
    Public Function Copy() As COperationLevel
        Dim objInfo As New COperationLevel
        With objInfo
            ' The collection comes from its own Copy instead of this instance's reference. The
            ' seven strings below can share references, because .NET strings cannot be changed in
            ' place.
            .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy
            .MagnificationLock = Me.MagnificationLock
            .OverlayLock = Me.OverlayLock
            .AddressLock = Me.AddressLock
            .DeleteJobLock = Me.DeleteJobLock
            .PriorityJobChangeLock = Me.PriorityJobChangeLock
            .DirectEditAddressLock = Me.DirectEditAddressLock
            .FromAddressLock = Me.FromAddressLock
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象のCOperationLevelオブジェクト</param>
    ''' <returns>比較结果</returns>
    Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
        With objInfo
            ' objInfo must not be Nothing. The collection is compared first, and its own Equals
            ' decides whether it matches.
            If Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) = False Then
                Return False
            End If

            ' These are ordinal, case-sensitive comparisons, so a lock value of "On" does not
            ' equal "ON". Each string on this side must be non-Nothing. The "" initialisers keep
            ' that true unless a caller assigns Nothing.
            If Me.MagnificationLock.Equals(.MagnificationLock) = False Then
                Return False
            End If
            If Me.OverlayLock.Equals(.OverlayLock) = False Then
                Return False
            End If
            If Me.AddressLock.Equals(.AddressLock) = False Then
                Return False
            End If
            If Me.DeleteJobLock.Equals(.DeleteJobLock) = False Then
                Return False
            End If
            If Me.PriorityJobChangeLock.Equals(.PriorityJobChangeLock) = False Then
                Return False
            End If
            If Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) = False Then
                Return False
            End If
            If Me.FromAddressLock.Equals(.FromAddressLock) = False Then
                Return False
            End If
        End With
        ' Reached only when the collection and all seven lock strings matched.
        Return True
    End Function

#End Region

End Class
End Namespace
