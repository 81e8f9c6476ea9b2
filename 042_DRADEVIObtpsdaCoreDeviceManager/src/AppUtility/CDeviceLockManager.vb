' Tracks, in memory only, which jobs hold locks on which devices. Callers get a lock bean from
' GetLockObject, fill in its Key and JobID, and pass it to LockDevice and later to UnlockDevice.
' CanEdit decides from the currently held locks whether a job may edit a device.
Imports System.Windows.Forms
Imports System.Drawing
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.DeviceManager.AppInit

Namespace AppUtility
    Public Class CDeviceLockManager

#Region "Private Property"
        Private m_LockInfoSeedBean As Bean
#End Region	'Private Property

#Region "Public Property"
        ''' <summary>
        ''' Maps each device Key to a Hashtable of JobID to lock bean. A device appears here only
        ''' while at least one job holds a lock on it.
        ''' </summary>
        Private m_LockDeviceTable As Hashtable
        Public ReadOnly Property LockDeviceTable() As Hashtable
            Get
                Return m_LockDeviceTable
            End Get
        End Property
#End Region	'Public Property

#Region "Public Method"
        Public Sub New(ByVal _AppContext As Bean)
            m_LockDeviceTable = New Hashtable()
            m_LockInfoSeedBean = LockInfoInitializer.CreateLockInfoBean(_AppContext.GetValueAsString("AppSystemFolder"))
        End Sub

        Public Function GetLockObject() As Bean
            Return m_LockInfoSeedBean.Copy()
        End Function

        ''' <summary>
        ''' Locking never fails because another job holds the device; it only records the job. A
        ''' repeat lock by the same job replaces that job's bean, and contention is checked only in
        ''' CanEdit.
        ''' </summary>
        Public Function LockDevice(ByVal lockObject As Bean) As Boolean
            Try
                Dim key As String = lockObject.GetValueAsString("Key")
                Dim JobID As String = lockObject.GetValueAsString("JobID")
                Dim jobList As Hashtable
                If m_LockDeviceTable.ContainsKey(key) Then
                    jobList = CType(Me.m_LockDeviceTable(key), Hashtable)
                Else
                    jobList = New Hashtable
                End If
                jobList(JobID) = lockObject
                Me.m_LockDeviceTable(key) = jobList
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        Public Function UnlockDevice(ByVal lockObject As Bean) As Boolean
            Try
                Dim key As String = lockObject.GetValueAsString("Key")
                Dim JobID As String = lockObject.GetValueAsString("JobID")
                Dim jobList As Hashtable
                ' Returns False only when the device has no locks; removing a job that was not
                ' present still returns True. The device entry is dropped when its last job
                ' leaves, so CanEdit then sees the device as free.
                If Not m_LockDeviceTable.ContainsKey(key) Then
                    Return False
                End If
                jobList = CType(m_LockDeviceTable(key), Hashtable)
                jobList.Remove(JobID)
                If jobList.Count = 0 Then
                    Me.m_LockDeviceTable.Remove(key)
                Else
                    Me.m_LockDeviceTable(key) = jobList
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        Public Function CanEdit(ByVal JobID As String, ByVal Key As String) As Boolean
            If Not m_LockDeviceTable.ContainsKey(Key) Then Return True
            Dim jobList As Hashtable = CType(m_LockDeviceTable(Key), Hashtable)

            ' A device is editable only when it is unlocked or locked solely by this job. If jobs
            ' A and B both lock a device, neither can edit it until one of them unlocks.
            If jobList.Count = 1 AndAlso jobList.Contains(JobID) Then
                Return True
            End If
            Return False
        End Function

#End Region	'Public Method
    End Class
End Namespace
