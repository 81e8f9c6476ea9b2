Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>Operation Level Permanent</summary>
    Public Class COperationLevel
        ''' <summary>Protect Copy Program List</summary>
        Private myProtectCopyProgramList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection
        ''' <summary>Magnification Lock</summary>
        Private myMagnificationLock As String = ""
        ''' <summary>Overlay Lock</summary>
        Private myOverlayLock As String = ""
        ''' <summary>Address Lock</summary>
        Private myAddressLock As String = ""
        ''' <summary>Delete Job Lock</summary>
        Private myDeleteJobLock As String = ""
        ''' <summary>Priority Job Change Lock</summary>
        Private myPriorityJobChangeLock As String = ""
        ''' <summary>Direct Edit Address Lock</summary>
        Private myDirectEditAddressLock As String = ""
        ''' <summary>From Address Lock</summary>
        Private myFromAddressLock As String = ""

        ''' <summary>
        '''Set/get Protect Copy Program List
        ''' </summary>
        ''' <value>Protect Copy Program List</value>
        ''' <returns>Protect Copy Program List</returns>
        Public Property ProtectCopyProgramList() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection
            Get
                Return Me.myProtectCopyProgramList
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection)
                ' Keeps the caller's collection itself. A Nothing value here makes Copy and Equals
                ' throw.
                Me.myProtectCopyProgramList = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Magnification Lock
        ''' </summary>
        ''' <value>Magnification Lock</value>
        ''' <returns>Magnification Lock</returns>
        Public Property MagnificationLock() As String
            Get
                Return Me.myMagnificationLock
            End Get
            Set(ByVal value As String)
                ' Any text is stored unchecked, including Nothing. A Nothing value makes Equals
                ' throw when this object is the one compared from.
                Me.myMagnificationLock = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Overlay Lock
        ''' </summary>
        ''' <value>Overlay Lock</value>
        ''' <returns>Overlay Lock</returns>
        Public Property OverlayLock() As String
            Get
                Return Me.myOverlayLock
            End Get
            Set(ByVal value As String)
                Me.myOverlayLock = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Address Lock
        ''' </summary>
        ''' <value>Address Lock</value>
        ''' <returns>Address Lock</returns>
        Public Property AddressLock() As String
            Get
                Return Me.myAddressLock
            End Get
            Set(ByVal value As String)
                Me.myAddressLock = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Delete Job Lock
        ''' </summary>
        ''' <value>Delete Job Lock</value>
        ''' <returns>Delete Job Lock</returns>
        Public Property DeleteJobLock() As String
            Get
                Return Me.myDeleteJobLock
            End Get
            Set(ByVal value As String)
                Me.myDeleteJobLock = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Priority Job Change Lock
        ''' </summary>
        ''' <value>Priority Job Change Lock</value>
        ''' <returns>Priority Job Change Lock</returns>
        Public Property PriorityJobChangeLock() As String
            Get
                Return Me.myPriorityJobChangeLock
            End Get
            Set(ByVal value As String)
                Me.myPriorityJobChangeLock = value
            End Set
        End Property
        ''' <summary>
        '''Set/get Direct Edit Address Lock
        ''' </summary>
        ''' <value>Direct Edit Address Lock</value>
        ''' <returns>Direct Edit Address Lock</returns>
        Public Property DirectEditAddressLock() As String
            Get
                Return Me.myDirectEditAddressLock
            End Get
            Set(ByVal value As String)
                Me.myDirectEditAddressLock = value
            End Set
        End Property
        ''' <summary>
        '''Set/get From Address Lock
        ''' </summary>
        ''' <value>From Address Lock</value>
        ''' <returns>From Address Lock</returns>
        Public Property FromAddressLock() As String
            Get
                Return Me.myFromAddressLock
            End Get
            Set(ByVal value As String)
                Me.myFromAddressLock = value
            End Set
        End Property
        ''' <summary>
        '''Copy this instance and generates a new instance of the same class.
        ''' </summary>
        ''' <returns>class instance</returns>
        Public Function Copy() As COperationLevel
            Dim tmpCOperationLevel As New COperationLevel
            With tmpCOperationLevel
                ' The program list is the only nested object and goes through its own Copy. The
                ' seven lock strings are immutable and are assigned directly.
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy()
                .MagnificationLock = Me.MagnificationLock
                .OverlayLock = Me.OverlayLock
                .AddressLock = Me.AddressLock
                .DeleteJobLock = Me.DeleteJobLock
                .PriorityJobChangeLock = Me.PriorityJobChangeLock
                .DirectEditAddressLock = Me.DirectEditAddressLock
                ' Any field added to this class must also be copied here and compared in Equals.
                ' Otherwise a copy resets it to its default, and equality ignores it.
                .FromAddressLock = Me.FromAddressLock
            End With
            Return tmpCOperationLevel
        End Function
        ''' <summary>
        '''Compare the information of the specified class 
        '''whether those are same or not. 
        ''' </summary>
        ''' <param name="objInfo">class instance</param>
        ''' <returns>True:equal False:not equal</returns>
        Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
            ' objInfo must not be Nothing; reading its members inside With throws. This overloads
            ' rather than overrides Object.Equals, so a call through an Object reference compares
            ' references only.
            With objInfo
                If Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) = False Then Return False
                ' Lock values are compared as ordinal, case-sensitive text, so "On" and "on"
                ' differ. Nothing on the other side gives False.
                If Me.MagnificationLock.Equals(.MagnificationLock) = False Then Return False
                If Me.OverlayLock.Equals(.OverlayLock) = False Then Return False
                If Me.AddressLock.Equals(.AddressLock) = False Then Return False
                If Me.DeleteJobLock.Equals(.DeleteJobLock) = False Then Return False
                If Me.PriorityJobChangeLock.Equals(.PriorityJobChangeLock) = False Then Return False
                If Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) = False Then Return False
                If Me.FromAddressLock.Equals(.FromAddressLock) = False Then Return False
            End With
            ' Reached only when the program list and all seven locks matched.
            Return True
        End Function
    End Class
End Namespace
