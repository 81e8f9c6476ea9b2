' Holds operation lock settings for XML serialization: a collection of protected copy programs
' plus seven lock values kept as strings. Copy duplicates the collection through its own Copy and
' assigns the strings directly. Equals compares the collection first and then each string in
' declaration order, returning False at the first mismatch. The strings start as empty text rather
' than Nothing, which lets Equals call String.Equals on a default instance without a null check.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> Public Class COperationLevel

#Region "Private Fields"
        ''' <summary>
        ''' Created with the instance. Copy and Equals call methods on it directly, so it must not
        ''' be Nothing.
        ''' </summary>
        Private myProtectCopyProgramList As New CProtectCopyProgramCollection
        ''' <summary>
        ''' No lock value is parsed or checked in this class. Whatever text is assigned is copied
        ''' and compared exactly as it stands.
        ''' </summary>
        Private myMagnificationLock As String = ""          '倍率変更ロック
        Private myOverlayLock As String = ""                '合成ロック
        Private myAddressLock As String = ""                'Address設定ロック
        Private myDeleteJobLock As String = ""              'Deleteジョブロック
        Private myPriorityJobChangeLock As String = ""      '優先印刷命令変更ロック
        Private myDirectEditAddressLock As String = ""      '宛先直接編集ロック
        Private myFromAddressLock As String = ""            'FromAddress固定ロック
#End Region

#Region "Properties"

        ' Properties
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal value As CProtectCopyProgramCollection)
                myProtectCopyProgramList = value
            End Set
        End Property
        ''' <summary>
        ''' The setter accepts Nothing. If this instance's value is Nothing, Equals throws when it
        ''' reaches this property. If only the other instance's value is Nothing, String.Equals
        ''' simply returns False.
        ''' </summary>
        Public Property MagnificationLock() As String
            Get
                Return myMagnificationLock
            End Get
            Set(ByVal value As String)
                myMagnificationLock = value
            End Set
        End Property
        Public Property OverlayLock() As String
            Get
                Return myOverlayLock
            End Get
            Set(ByVal value As String)
                myOverlayLock = value
            End Set
        End Property
        Public Property AddressLock() As String
            Get
                Return myAddressLock
            End Get
            Set(ByVal value As String)
                myAddressLock = value
            End Set
        End Property
        Public Property DeleteJobLock() As String
            Get
                Return myDeleteJobLock
            End Get
            Set(ByVal value As String)
                myDeleteJobLock = value
            End Set
        End Property
        Public Property PriorityJobChangeLock() As String
            Get
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal value As String)
                myPriorityJobChangeLock = value
            End Set
        End Property
        Public Property DirectEditAddressLock() As String
            Get
                Return myDirectEditAddressLock
            End Get
            Set(ByVal value As String)
                myDirectEditAddressLock = value
            End Set
        End Property
        Public Property FromAddressLock() As String
            Get
                Return myFromAddressLock
            End Get
            Set(ByVal value As String)
                myFromAddressLock = value
            End Set
        End Property
#End Region

#Region "Functions and Subroutines"

        ' Functions and Subroutines

        Public Function Copy() As COperationLevel
            Dim objInfo As New COperationLevel
            With objInfo
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy
                ' Strings are assigned by reference. Because .NET strings are immutable, a later
                ' assignment on either object replaces only that object's reference and never
                ' alters the other object.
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
        ''' objInfo must not be Nothing. The order of the checks affects only how much work is done
        ''' before a mismatch is found, not the result.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
            With objInfo
                If Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then Return False
                ' String.Equals with one argument is ordinal and case-sensitive, so "On" and "on"
                ' count as different values.
                If Not Me.MagnificationLock.Equals(.MagnificationLock) Then Return False
                If Not Me.OverlayLock.Equals(.OverlayLock) Then Return False
                If Not Me.AddressLock.Equals(.AddressLock) Then Return False
                If Not Me.DeleteJobLock.Equals(.DeleteJobLock) Then Return False
                If Not Me.PriorityJobChangeLock.Equals(.PriorityJobChangeLock) Then Return False
                If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then Return False
                If Not Me.FromAddressLock.Equals(.FromAddressLock) Then Return False
            End With

            Return True
        End Function

#End Region

    End Class
End Namespace
