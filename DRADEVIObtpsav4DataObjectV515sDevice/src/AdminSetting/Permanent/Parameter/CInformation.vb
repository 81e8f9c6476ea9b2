Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' Fax information stamping: Tti and Rti positions, font height and receiver-name printing. The
  ''' constants list the accepted text, and Tti and Rti share the same values.
  ''' </summary>
  Public Class CInformation
    Public Const Tti_Off As String = "Off"
    Public Const Tti_InSide As String = "Inside"
    Public Const Tti_OutSide As String = "Outside"
    Public Const Rti_Off As String = "Off"
    Public Const Rti_InSide As String = "Inside"
    Public Const Rti_OutSide As String = "Outside"
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"
    Public Const FontHeight_Normal As String = "Normal"
    Public Const FontHeight_Half As String = "Half"

    ''' <summary>
    ''' Tti starts at "Outside", while Rti starts at "Off".
    ''' </summary>
    Private myTti As String = Tti_OutSide
    Private myFontHeight As String = FontHeight_Normal
    Private myPrintReceiversName As String = COMMON_OFF
    Private myRti As String = Rti_Off
    '======================================================================================================
    ' プロパティ
    '======================================================================================================
    Public Property Tti() As String
      Get
        Return myTti
      End Get
      Set(ByVal Value As String)
        myTti = Value
      End Set
    End Property

    Public Property FontHeight() As String
      Get
        Return myFontHeight
      End Get
      Set(ByVal Value As String)
        myFontHeight = Value
      End Set
    End Property

    Public Property PrintReceiversName() As String
      Get
        Return myPrintReceiversName
      End Get
      Set(ByVal Value As String)
        myPrintReceiversName = Value
      End Set
    End Property

    Public Property Rti() As String
      Get
        Return myRti
      End Get
      Set(ByVal Value As String)
        myRti = Value
      End Set
    End Property

    Public Function Copy() As CInformation
      Dim obj As New CInformation

      With obj
        .Tti = Tti
        .FontHeight = FontHeight
        .PrintReceiversName = PrintReceiversName
        .Rti = Rti
      End With

      Return (obj)
    End Function

    ''' <summary>
    ''' Compares the stored text ordinally. An Is* read can first rewrite an empty field, which
    ''' changes the result.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CInformation) As Boolean
      With objInfo
        If Tti.Equals(.Tti) = False Then
          Return (False)
        End If
        If FontHeight.Equals(.FontHeight) = False Then
          Return (False)
        End If
        If PrintReceiversName.Equals(.PrintReceiversName) = False Then
          Return (False)
        End If
        If Rti.Equals(.Rti) = False Then
          Return (False)
        End If
      End With

      Return (True)
    End Function

    ''' <summary>
    ''' Reading repairs an empty or Nothing height to "Normal" in place, so even a read changes the
    ''' object. A copy taken before the read then fails Equals against it.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsFontHeightHalf() As Boolean
      Get
        If myFontHeight Is Nothing OrElse myFontHeight.Length = 0 Then
          myFontHeight = FontHeight_Normal
        End If

        ' Only exactly "Half" reads True. Other text, such as "half", reads False and is left as
        ' it is.
        If myFontHeight = FontHeight_Half Then
          Return (True)
        Else
          Return (False)
        End If
      End Get
      Set(ByVal Value As Boolean)
        If Value = True Then
          myFontHeight = FontHeight_Half
        Else
          myFontHeight = FontHeight_Normal
        End If
      End Set
    End Property
    ''' <summary>
    ''' Reading repairs an empty or Nothing value to "Off" in place, with the same effect on Equals.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsPrintReceiversName() As Boolean
      Get
        If myPrintReceiversName Is Nothing OrElse myPrintReceiversName.Length = 0 Then
          myPrintReceiversName = COMMON_OFF
        End If

        ' Only exactly "On" reads True.
        If myPrintReceiversName = COMMON_ON Then
          Return (True)
        Else
          Return (False)
        End If
      End Get
      Set(ByVal Value As Boolean)
        If Value = True Then
          myPrintReceiversName = COMMON_ON
        Else
          myPrintReceiversName = COMMON_OFF
        End If
      End Set
    End Property

  End Class
End Namespace
