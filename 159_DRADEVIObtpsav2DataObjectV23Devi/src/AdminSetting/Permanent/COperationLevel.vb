' Holds which operations are locked behind password access: a collection of protected copy
' programs plus seven lock settings stored as strings. The constructor gives the collection a new
' instance and every lock an empty string, so a fresh object can be copied and compared at once.
' Copy assigns the strings and calls the collection's own Copy. Equals checks the collection first
' and then each lock in declaration order, returning False at the first mismatch.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 起用密碼保护訪問的功能，如果不是密碼使用者，可以警告各項功能的使用，且不可以使用該功能
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class COperationLevel
        ''' <summary>
        ''' This is the only member that is not a string. Its setter stores the given collection
        ''' reference, so a caller that keeps its own reference shares the same list until Copy is
        ''' used.
        ''' </summary>
        Private myProtectCopyProgramList As Parameter.CProtectCopyProgramCollection
        ''' <summary>
        ''' Each lock is kept as text and this class does not check its value. Equals compares it
        ''' ordinally, so "Off" and "off" differ.
        ''' </summary>
        Private myMagnificationLock As String
        Private myOverlayLock As String
        Private myAddressLock As String
        Private myDeleteJobLock As String
        Private myPriorityJobChangeLock As String
        Private myDirectEditAddressLock As String
        ''' <summary>
        ''' FromAddressLock is the last member. The constructor, Copy and Equals each list all eight
        ''' members and must change together.
        ''' </summary>
        Private myFromAddressLock As String

        ''' <summary>
        ''' 程式保護
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProtectCopyProgramList() As Parameter.CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal value As Parameter.CProtectCopyProgramCollection)
                myProtectCopyProgramList = value
            End Set
        End Property
        ''' <summary>
        ''' 顯示尺寸
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MagnificationLock() As String
            Get
                Return myMagnificationLock
            End Get
            Set(ByVal value As String)
                myMagnificationLock = value
            End Set
        End Property
        ''' <summary>
        ''' 覆蓋
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OverlayLock() As String
            Get
                Return myOverlayLock
            End Get
            Set(ByVal value As String)
                myOverlayLock = value
            End Set
        End Property
        ''' <summary>
        ''' 收件人設置
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressLock() As String
            Get
                Return myAddressLock
            End Get
            Set(ByVal value As String)
                myAddressLock = value
            End Set
        End Property
        ''' <summary>
        ''' 刪除重要工作
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeleteJobLock() As String
            Get
                Return myDeleteJobLock
            End Get
            Set(ByVal value As String)
                myDeleteJobLock = value
            End Set
        End Property
        ''' <summary>
        ''' 優先工作設置變更
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PriorityJobChangeLock() As String
            Get
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal value As String)
                myPriorityJobChangeLock = value
            End Set
        End Property
        ''' <summary>
        ''' 直接編輯輸入目標
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DirectEditAddressLock() As String
            Get
                Return myDirectEditAddressLock
            End Get
            Set(ByVal value As String)
                myDirectEditAddressLock = value
            End Set
        End Property
        ''' <summary>
        ''' 收件名單來自
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FromAddressLock() As String
            Get
                Return myFromAddressLock
            End Get
            Set(ByVal value As String)
                myFromAddressLock = value
            End Set
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            ' A new collection is made here so ProtectCopyProgramList is never Nothing on a fresh
            ' object.
            myProtectCopyProgramList = New Parameter.CProtectCopyProgramCollection            '程式保護
            ' Empty strings keep Equals from throwing on a fresh object, since it calls
            ' String.Equals on Me's value.
            myMagnificationLock = "" '顯示尺寸
            myOverlayLock = "" '覆蓋
            myAddressLock = "" '收件人設置
            myDeleteJobLock = "" '刪除重要工作
            myPriorityJobChangeLock = "" '優先工作設置變更
            myDirectEditAddressLock = "" '直接編輯輸入目標
            myFromAddressLock = "" '收件名單來自
        End Sub

        ''' <summary>
        ''' 複製物件
        ''' </summary>
        ''' <returns>回傳複製物件</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COperationLevel
            ' This new instance's own collection is replaced on the next line by a copy of this
            ' object's one.
            Dim objInfo As New COperationLevel

            With objInfo
                ' Copying the collection rather than assigning it keeps later edits to either list
                ' from showing up in the other.
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy
                ' Strings are immutable, so the lock values can be shared by reference.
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
        ''' objInfo must not be Nothing, and neither object may hold a Nothing member, because each
        ''' comparison reads the members directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COperationLevel) As Boolean

            With objInfo
                ' The collection is compared first through its own Equals, so the lock strings are
                ' only checked once the lists are judged equal.
                If Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then
                    Return False
                End If
                ' From here each lock is compared as an ordinal, case-sensitive string, and the
                ' first difference ends the method with False.
                If Not Me.MagnificationLock.Equals(.MagnificationLock) Then
                    Return False
                End If
                If Not Me.OverlayLock.Equals(.OverlayLock) Then
                    Return False
                End If
                If Not Me.AddressLock.Equals(.AddressLock) Then
                    Return False
                End If
                If Not Me.DeleteJobLock.Equals(.DeleteJobLock) Then
                    Return False
                End If
                If Not Me.PriorityJobChangeLock.Equals(.PriorityJobChangeLock) Then
                    Return False
                End If
                If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then
                    Return False
                End If
                ' Reaching this check means the collection and the six earlier locks all matched.
                If Not Me.FromAddressLock.Equals(.FromAddressLock) Then
                    Return False
                End If
            End With
            Return True

        End Function
    End Class
End Namespace
