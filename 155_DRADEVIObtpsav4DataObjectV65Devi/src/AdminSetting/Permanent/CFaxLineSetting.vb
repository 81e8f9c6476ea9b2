' Holds fax line settings as a wrapper around one network setting object, which in turn holds a
' signal detection mode string. The outer class creates, copies and compares the inner object by
' calling its Copy and Equals. The inner object starts in "Number" mode.
Namespace AdminSetting.Permanent
''' <summary>
''' CFaxLineNetworkSettingŔÇëŠ
''' </summary>
Public Class CFaxLineNetworkSetting
    Private mySignalDetectionMode As String

    ''' <summary>
    ''' The setter accepts any string. These two constants are the only modes named here, and
    ''' "Number" is the constructor default.
    ''' </summary>
    Public Const SignalDetectionMode_Number As String = "Number"
    Public Const SignalDetectionMode_Time As String = "Time"

    Public Property SignalDetectionMode() As String
        Get
            Return mySignalDetectionMode
        End Get
        Set(ByVal value As String)
            mySignalDetectionMode = value
        End Set
    End Property

    'RFC XOá
    Public Sub New()
        SignalDetectionMode = SignalDetectionMode_Number
    End Sub
    'Ě¸R[s[
    Public Function Copy() As CFaxLineNetworkSetting
        Dim obj As New CFaxLineNetworkSetting
        With obj

            .SignalDetectionMode = Me.SignalDetectionMode
        End With
        Return obj
    End Function
    'ŰŔČ_ĚăĘmF
    Public Overloads Function Equals(ByVal objInfo As CFaxLineNetworkSetting) As Boolean
        With objInfo
            ' Signal Detection Mode '
            If Me.SignalDetectionMode.Equals(.SignalDetectionMode) = False Then
                Return False
            End If

        End With
        Return True
    End Function
End Class

''' <summary>
''' CFaxLineSettingŔÇëŠ
''' </summary>
Public Class CFaxLineSetting
    Private myNetworkSetting As CFaxLineNetworkSetting


    Public Property NetworkSetting() As CFaxLineNetworkSetting
        Get
            Return myNetworkSetting
        End Get
        Set(ByVal value As CFaxLineNetworkSetting)
            myNetworkSetting = value
        End Set
    End Property

    'RFC XOá
    Public Sub New()
        myNetworkSetting = New CFaxLineNetworkSetting
    End Sub
    'Ě¸R[s[
    Public Function Copy() As CFaxLineSetting
        Dim obj As New CFaxLineSetting
        With obj
            ' The nested object is copied through CFaxLineNetworkSetting.Copy, which builds a new
            ' instance, so the copy does not share its network setting with this one.
            .NetworkSetting = Me.NetworkSetting.Copy
        End With
        Return obj
    End Function
    'ŰŔČ_ĚăĘmF
    Public Overloads Function Equals(ByVal objInfo As CFaxLineSetting) As Boolean
        With objInfo
            ' Network Setting '
            If Me.NetworkSetting.Equals(.NetworkSetting) = False Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
End Namespace
