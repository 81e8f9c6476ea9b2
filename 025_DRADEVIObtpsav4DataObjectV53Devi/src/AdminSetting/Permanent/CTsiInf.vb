' Holds one set of TSI values: an on/off flag kept as text, the mode used when the specified
' information is not received (starting as "Print"), and one CTsiSetting. Copy builds a separate
' instance whose setting comes from CTsiSetting.Copy. Equals compares the three members in turn.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
  Public Class CTsiInf

    Private myEnable As String = "False"
    Private myNotExistSpecifiedBox As String = "Print"
    Private myTsiSetting As CTsiSetting = New CTsiSetting

    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal Value As String)
        myEnable = Value
      End Set
    End Property
    Public Property NotExistSpecifiedBox() As String
      Get
        Return myNotExistSpecifiedBox
      End Get
      Set(ByVal Value As String)
        myNotExistSpecifiedBox = Value
      End Set
    End Property
    Public Property SetTsiInf() As CTsiSetting
      Get
        Return myTsiSetting
      End Get
      Set(ByVal Value As CTsiSetting)
        myTsiSetting = Value
      End Set
    End Property

    Public Sub New()
      MyBase.New()
    End Sub

    Public Function Copy() As CTsiInf
      Dim objInfo As New CTsiInf
      With objInfo
        .Enable = Me.Enable
        .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
        .SetTsiInf = Me.SetTsiInf.Copy
      End With
      Return objInfo
    End Function

    ''' <summary>
    ''' Stops at the first mismatch, checking Enable, then NotExistSpecifiedBox, then SetTsiInf. The
    ''' string checks are ordinal and case-sensitive, so "False" against "false" returns False.
    ''' objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CTsiInf) As Boolean
      With objInfo
        If Not (Me.Enable.Equals(.Enable)) Then
          Return False
        End If
        If Not (Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox)) Then
          Return False
        End If
        If Not (Me.SetTsiInf.Equals(.SetTsiInf)) Then
          Return False
        End If

      End With

      Return True
    End Function

  End Class
End Namespace
