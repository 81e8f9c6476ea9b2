' Stores operation-level lock settings: a collection of protected copy programs plus seven
' string-valued locks. The constructor gives each member a non-Nothing value, a new collection and
' empty lock strings. Copy builds a new instance, copies the collection through its own Copy and
' assigns the strings directly. Equals walks the members in declaration order and returns False at
' the first difference. A new member must be added to the fields, the constructor, Copy and Equals
' together, or copying and comparison will pass it over.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
Public Class COperationLevel
    Private myProtectCopyProgramList As CProtectCopyProgramCollection
    ''' <summary>
    ''' The lock values are plain strings, and this class enforces no set of allowed values for
    ''' them.
    ''' </summary>
    Private myMagnificationLock As String
    Private myOverlayLock As String
    Private myAddressLock As String
    Private myDeleteJobLock As String
    Private myPriorityJobChangeLock As String
    Private myDirectEditAddressLock As String
    Private myFromAddressLock As String

    Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
        Get
            Return myProtectCopyProgramList
        End Get
        Set(ByVal value As CProtectCopyProgramCollection)
            myProtectCopyProgramList = value
        End Set
    End Property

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

    ' -------------------------------------------------------------------------
    ' <summary>
    ' 操作レベル設定を生成する
    ' </summary>
    ' -------------------------------------------------------------------------
    Public Sub New()
        ' The collection must be non-Nothing because Copy and Equals call its methods directly.
        Me.myProtectCopyProgramList = New CProtectCopyProgramCollection
        ' Equals calls String.Equals on this instance's lock values, and empty strings rather than
        ' Nothing keep that call from throwing. The string members of two fresh instances
        ' therefore match.
        Me.myMagnificationLock = ""
        Me.myOverlayLock = ""
        Me.myAddressLock = ""
        Me.myDeleteJobLock = ""
        Me.myPriorityJobChangeLock = ""
        Me.myDirectEditAddressLock = ""
        Me.myFromAddressLock = ""
    End Sub

    ' -------------------------------------------------------------------------
    ' <summary>
    ' コピーを生成する
    ' </summary>
    ' <returns>コピーデータ</returns>
    ' -------------------------------------------------------------------------
    Public Function Copy() As COperationLevel

        ' The new instance starts with its own empty collection and empty strings, and all of them
        ' are overwritten below.
        Dim instance As New COperationLevel

        With instance
            .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy
            ' Strings are immutable, so assigning the reference is enough to keep the copy's text
            ' unaffected by later changes to this instance.
            .MagnificationLock = Me.MagnificationLock
            .OverlayLock = Me.OverlayLock
            .AddressLock = Me.AddressLock
            .DeleteJobLock = Me.DeleteJobLock
            .PriorityJobChangeLock = Me.PriorityJobChangeLock
            .DirectEditAddressLock = Me.DirectEditAddressLock
            .FromAddressLock = Me.FromAddressLock
        End With

        Return instance
    End Function

    ' -------------------------------------------------------------------------
    ' <summary>
    ' 指定されたデータと等しいのかを返す
    ' </summary>
    ' <param name="objInfo">比較対象</param>
    ' <returns>True：等しい、False：異なる</returns>
    ' -------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean

        With objInfo
            ' objInfo must not be Nothing. The string checks below use ordinal, case-sensitive
            ' String.Equals, so "On" and "ON" differ. A Nothing value on the objInfo side compares
            ' unequal, while a Nothing value on this side throws.
            If Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) = False Then Return False
            If Me.MagnificationLock.Equals(.MagnificationLock) = False Then Return False
            If Me.OverlayLock.Equals(.OverlayLock) = False Then Return False
            If Me.AddressLock.Equals(.AddressLock) = False Then Return False
            If Me.DeleteJobLock.Equals(.DeleteJobLock) = False Then Return False
            If Me.PriorityJobChangeLock.Equals(.PriorityJobChangeLock) = False Then Return False
            If Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) = False Then Return False
            ' This check is reached only when all earlier members matched, so it alone decides
            ' between False and the True below.
            If Me.FromAddressLock.Equals(.FromAddressLock) = False Then Return False
        End With
        Return True
    End Function
End Class
End Namespace
