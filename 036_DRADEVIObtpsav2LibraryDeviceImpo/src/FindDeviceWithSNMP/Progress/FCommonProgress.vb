Imports bfConstants = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Common
Imports bfLibrary = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library
Imports bfAwkLib = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.Popup
Imports bfValueInputForm = DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Library.FormControl.Form

Namespace FindDeviceWithSNMP.Progress
''' <summary>
''' Implementation of the IProgress interface. To make dialog progress between each stage easier
''' [Date]       2008.01.10
'''              2008.02.14 Fixed
'''              2008.03.12 Change handling of Set method
''' </summary>
''' <remarks></remarks>
Public Class FCommonProgress
    Inherits System.Windows.Forms.Form
    Implements IProgress
    ''' <summary>
    ''' Every position on the bar uses this fixed scale; SetMaxStep ignores its argument, so callers
    ''' cannot change it.
    ''' </summary>
    Private Const MAX_PROGRESS As Integer = 1200000 '1.2*10^6
    ''' <summary>
    ''' Step-driven progress stops at MAX_PROGRESS - LAST_ONE = 1,164,000 (97%). Only
    ''' SetProgressByPercent(100) or closing the form fills the bar.
    ''' </summary>
    Private Const LAST_ONE As Integer = 36000

    Private startDelegate As bfConstants.ProgressStart
    Private notifyCancel As bfConstants.NotifyCancelDelegate

    ''' <summary>
    ''' Default Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        myInit()

    End Sub

    ''' <summary>
    ''' Initialize the progress bar
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub myInit()
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = MAX_PROGRESS

        Library.FormControl.FormInit.SetFormStyle(Me, Library.FormControl.FormInit.FormSizeType.Size_400_180, _
                                            Nothing, btnCancel, Nothing, "", _
                                            Nothing, False, False)
    End Sub

#Region "not in IProgress"
    Dim myInitValue As Integer
    ''' <summary>
    ''' This is the upper bound for NextStep: the start of the next sequence slot. setNextLimit
    ''' recomputes it after each setProgress.
    ''' </summary>
    Dim myNextLimit As Integer = MAX_PROGRESS
    Private myMessage As Library.FormControl.Popup.DispMsgBox
    Private myForm As Library.FormControl.FormInit
#End Region

#Region "Implement Progress"
    ''' <summary>
    ''' Close this dialog
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub EndStep() Implements IProgress.EndStep

        ' This only disables Cancel; it does not close the form.
        btnCancel.Enabled = False

    End Sub

    ''' <summary>
    ''' The value reaches DelegSetProgressValue through this field. Invoke waits for the UI thread,
    ''' so the value is read before the caller continues.
    ''' </summary>
    Private myStepValue As Integer
    ''' <summary>
    ''' Progress 1 step
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub NextStep() Implements IProgress.NextStep
        Dim stepValue As Integer
        ' myNextStepLength defaults to 12,000 (1%). SetSequenceLoopCount resizes it to a fraction
        ' of one sequence slot.
        stepValue = ProgressBar1.Value + myNextStepLength
        If (stepValue > myNextLimit) Then
            stepValue = myNextLimit
        End If
        If (stepValue > MAX_PROGRESS - LAST_ONE) Then
            stepValue = (MAX_PROGRESS - LAST_ONE)
        End If
        myStepValue = stepValue
        ' Me.Invoke needs the window handle, so progress calls only work once the form has been
        ' created.
        Me.Invoke(New ProgressDelegater(AddressOf DelegSetProgressValue))

    End Sub

    ''' <summary>
    ''' This function is no longer used. For our convenience, the progress bar length shall be a constant.
    ''' </summary>
    ''' <param name="sMax"></param>
    ''' <remarks></remarks>
    Public Sub SetMaxStep(ByVal sMax As Integer) Implements IProgress.SetMaxStep

    End Sub
    Private myDescription As String
    ''' <summary>
    ''' Display the description
    ''' </summary>
    ''' <param name="sMessage"></param>
    ''' <remarks></remarks>
    Public Sub SetMessage(ByVal sMessage As String) Implements IProgress.SetMessage
        ' Nothing or an empty string leaves the current label text in place.
        If (sMessage Is Nothing) Then Return
        If (sMessage = "") Then Return

        myDescription = sMessage
        Me.Invoke(New ProgressDelegater(AddressOf DelegSetDescription))
    End Sub
#End Region

    ''' <summary>
    ''' Notify that this form has been appeared for the first time
    ''' </summary>
    ''' <param name="start"></param>
    ''' <remarks></remarks>
    Public Sub SetStartDelegate(ByVal start As Common.ProgressStart) Implements IProgress.SetStartDelegate
        startDelegate = start

    End Sub

    ''' <summary>
    ''' Set the cancelation event
    ''' </summary>
    ''' <param name="_CancelCallback"></param>
    ''' <remarks></remarks>
    Public Sub SetCancelCallback(ByVal _CancelCallback As Common.NotifyCancelDelegate) Implements IProgress.SetCancelCallback

        notifyCancel = _CancelCallback

    End Sub

    ''' <summary>
    ''' This runs startDelegate on the UI thread as the form loads, so it must be set before the
    ''' dialog is shown.
    ''' </summary>
    Private Sub FProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        If (Not startDelegate Is Nothing) Then
            startDelegate.Invoke()
        End If
    End Sub

    Public Sub SetProgressByPercent(ByVal nPercent As Integer) Implements IProgress.SetProgressByPercent
        ' nPercent must stay within 0..100, or ProgressBar.Value rejects the result; 10 gives
        ' 120,000. Unlike the step methods, this is not capped at the step limit.
        myStepValue = MAX_PROGRESS * nPercent / 100
        Me.Invoke(New ProgressDelegater(AddressOf DelegSetProgressValue))
    End Sub

    Dim myDeviceCount As Integer = 1
    Dim mySequenceCount As Integer = 1
    Public Sub InitProgress(ByVal nDeviceCount As Integer, ByVal nSequenceCount As Integer) Implements IProgress.InitProgress
        ' A zero count is ignored and the earlier counts stay in force, which keeps setProgress
        ' from dividing by zero.
        If (nDeviceCount = 0) Then Return
        If (nSequenceCount = 0) Then Return

        ' The range left between the current value and MAX_PROGRESS is split into
        ' device-by-sequence slots.
        myInitValue = ProgressBar1.Value

        myDeviceCount = nDeviceCount
        mySequenceCount = nSequenceCount

        myCurrentDevice = 0
        myCurrentSequence = 0
    End Sub

    ''' <summary>
    ''' This stays -1 until InitProgress resets it to 0; NextDevice then moves to device 1.
    ''' </summary>
    Private myCurrentDevice As Integer = -1
    Private myCurrentSequence As Integer = -1

    ''' <summary>
    ''' Notify the progress bar to the next device
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub NextDevice() Implements IProgress.NextDevice
        If (myCurrentDevice < myDeviceCount) Then
            myCurrentDevice += 1
        End If
        ' Each new device starts at sequence 0, the start of its first slot.
        myCurrentSequence = 0

        setProgress()
    End Sub
    ''' <summary>
    ''' Notify the progress bar to the nex sequence
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub NextSequence() Implements IProgress.NextSequence
        If (myCurrentSequence < mySequenceCount) Then
            myCurrentSequence += 1
        End If
        setProgress()
    End Sub
    ''' <summary>
    ''' Set the progress bar indicator
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setProgress()
        If (myDeviceCount = 0) Then Return
        If (mySequenceCount = 0) Then Return

        Dim stepValue As Integer
        Dim tStepOfOneSequence As Integer
        ' Example: after 10% (120,000) with 3 devices and 5 sequences, each slot is (1,200,000 -
        ' 120,000) / 15 = 72,000. Device 2, sequence 3 gives 120,000 + (5 + 3) * 72,000 = 696,000.
        tStepOfOneSequence = (MAX_PROGRESS - myInitValue) / (myDeviceCount * mySequenceCount)
        '
        stepValue = myInitValue + ((myCurrentDevice - 1) * mySequenceCount + myCurrentSequence) * tStepOfOneSequence
        If (stepValue > myNextLimit) Then
            stepValue = myNextLimit
        End If
        If (stepValue > MAX_PROGRESS - LAST_ONE) Then
            stepValue = (MAX_PROGRESS - LAST_ONE)
        End If
        ' The value is marshalled through Invoke only when the caller is on another thread.
        If (ProgressBar1.InvokeRequired = False) Then
            ProgressBar1.Value = stepValue
        Else
            myStepValue = stepValue
            Me.Invoke(New ProgressDelegater(AddressOf DelegSetProgressValue))
        End If

        '
        setNextLimit()
    End Sub

    Private myNextStepLength As Integer = 12000

    ''' <summary>
    ''' Set the ratio of looping to one device procedure
    ''' </summary>
    ''' <param name="nCount"></param>
    ''' <remarks></remarks>
    Public Sub SetSequenceLoopCount(ByVal nCount As Integer) Implements IProgress.SetSequenceLoopCount
        If (nCount = 0) Then Return

        If (myDeviceCount = 0) Then Return
        If (mySequenceCount = 0) Then Return

        Dim tStepOfOneSequence As Integer
        tStepOfOneSequence = (MAX_PROGRESS - myInitValue) / (myDeviceCount * mySequenceCount)
        ' Example: a 72,000 slot with nCount 4 gives 18,000, so four NextStep calls fill one
        ' sequence.
        tStepOfOneSequence = tStepOfOneSequence / nCount
        myNextStepLength = tStepOfOneSequence
    End Sub

    Private Sub setNextLimit()
        If (myDeviceCount = 0) Then Return
        If (mySequenceCount = 0) Then Return

        Dim tStepOfOneSequence As Integer
        tStepOfOneSequence = (MAX_PROGRESS - myInitValue) / (myDeviceCount * mySequenceCount)

        Dim tDev As Integer
        Dim tSeq As Integer

        ' After the last sequence the limit rolls over to sequence 0 of the next device, which is
        ' the same position as the end of the current one.
        tSeq = myCurrentSequence + 1
        If (tSeq > mySequenceCount) Then
            tSeq = 0
            tDev = myCurrentDevice + 1
        Else
            tDev = myCurrentDevice
        End If

        If (tDev > myDeviceCount) Then
            ' Past the last device the cap falls back to the full scale.
            myNextLimit = MAX_PROGRESS
            Return
        End If

        myNextLimit = myInitValue + ((tDev - 1) * mySequenceCount + tSeq) * tStepOfOneSequence
        If (myNextLimit > MAX_PROGRESS) Then
            myNextLimit = MAX_PROGRESS
        End If
    End Sub

    Private Sub FCommonProgress_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If (ProgressBar1.InvokeRequired = False) Then
            ' Closing always fills the bar, whatever stage was reached.
            ProgressBar1.Value = ProgressBar1.Maximum
        Else
            myStepValue = ProgressBar1.Maximum
            Me.Invoke(New ProgressDelegater(AddressOf DelegSetProgressValue))
        End If
    End Sub

    Private Sub FCommonProgress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Alt+F4 is marked handled; the designer also hides the control box.
        If (e.Alt) AndAlso (e.KeyCode = Keys.F4) Then
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Disable Cancel Button: Because the operation halts and redo will be expensive, after the request is called, the command is executed accordingly.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDisableCancel()
        ' Nothing in this class enables Cancel again once it is disabled.
        btnCancel.Enabled = False
    End Sub

    Public Delegate Sub ProgressDelegater()
    Private Sub DelegSetDescription()
        lblDescription.Text = myDescription
    End Sub
    Private Sub DelegSetProgressValue()
        ProgressBar1.Value = myStepValue
    End Sub
End Class
End Namespace
