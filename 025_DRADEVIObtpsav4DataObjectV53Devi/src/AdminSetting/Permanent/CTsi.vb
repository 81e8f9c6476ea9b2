Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
  ''' <summary>
  ''' TSI information   
  ''' </summary>
  Public Class CTsi
    ''' <summary>
    ''' [ID: ] whether use common TSI information.
    ''' </summary>
    Private myEnable As String = "False"
    ''' <summary>
    ''' [ID: ] data of TSI when the received identification information isn't the specified information.  
    ''' </summary>
    Private myNotExistSpecifiedBox As String = ""      'ver1.1
    ''' <summary>
    ''' [ID: ] The boxID of the box that store the image data when the received identification information isn't the specified information.  
    ''' </summary>
    Private myBoxNo As String = ""
    ''' <summary>
    ''' Array of specified TSI information
    ''' </summary>
    Private myTsiList As CTsiCollection = New CTsiCollection
    ''' <summary>
    ''' [ID: ] whether print or store in the memory but not print soon after receiving the image data.  
    ''' </summary>
    Private myPrintAfterReceived As String = ""
    ''' <summary>
    ''' [ID: ] extended TSI information 
    ''' </summary>
    Private myTsiConfiguration2 As CTsiConfiguration2 = New CTsiConfiguration2
    ''' <summary>
    ''' target number for specifying targets OFF 
    ''' </summary>
    Private myTargetNo As String = ""
    ''' <summary>
    ''' Value of current setting. (Common transmission setting / common reception setting)
    ''' </summary>
    Private Const COMMON_ON As String = "On"
    ''' <summary>
    ''' Value of current setting. (Common transmission setting / common reception setting)
    ''' </summary>
    Private Const COMMON_OFF As String = "Off"

    ''' <summary>
    ''' Fax/Tel identification (TSI Transmission ID)
    ''' TSI.
    ''' </summary>
    ''' <remarks>[ID: ]</remarks>
    Public Property Enable() As String
      Get
        Return myEnable
      End Get
      Set(ByVal Value As String)
        myEnable = Value
      End Set
    End Property

    ''' <summary>
    ''' Fax/Tel identification (Select the mode when the specified information is not received) 
    ''' [Print/Store]
    ''' </summary>
    ''' <remarks>[ID: ]</remarks>
    Public Property NotExistSpecifiedBox() As String
      Get
        Return myNotExistSpecifiedBox
      End Get
      Set(ByVal Value As String)
        myNotExistSpecifiedBox = Value
      End Set
    End Property

    ''' <summary>
    ''' Fax/Tel identification (The box number stored when specified information is not received) 
    ''' [Box number(0-999)]
    ''' </summary>
    ''' <remarks>[ID: ]</remarks>
    Public Property BoxNo() As String        'ver1.1
      Get
        Return myBoxNo
      End Get
      Set(ByVal Value As String)
        myBoxNo = Value
      End Set
    End Property

    ''' <summary>
    ''' For turns the specified information OFF
    ''' </summary>
    ''' <remarks>[ID: ]</remarks>
    Public Property TargetNo() As String
      Get
        Return myTargetNo
      End Get
      Set(ByVal Value As String)
        myTargetNo = Value
      End Set
    End Property

    ''' <summary>
    ''' Array of specified TSI information
    ''' It will be treated as Fax/Tel identification on the device.
    ''' </summary>
    Public Property TsiList() As CTsiCollection    'ver1.1.5
      Get
        Return myTsiList
      End Get
      Set(ByVal Value As CTsiCollection)          'ver1.1.5
        ' Setting Nothing here makes Copy, Equals and the three IsLinkedTo checks throw.
        myTsiList = Value
      End Set
    End Property

    ''' <summary>
    ''' Fax/Tel identification (Print immediately) 
    ''' [Set the printing of the received data (Immediately) : On/Off]
    ''' </summary>
    ''' <remarks>[ID: ]</remarks>
    Public Property PrintAfterReceived() As String
      Get
        Return myPrintAfterReceived
      End Get
      Set(ByVal Value As String)
        myPrintAfterReceived = Value
      End Set
    End Property

    ''' <summary>
    ''' Extended TSI information 
    ''' </summary>
    Public Property TsiConfiguration2() As CTsiConfiguration2
      Get
        Return myTsiConfiguration2
      End Get
      Set(ByVal value As CTsiConfiguration2)
        ' Setting Nothing here makes Copy and Equals throw.
        myTsiConfiguration2 = value
      End Set
    End Property

    ''' <summary>
    ''' No defaults are set here; every field gets its value from its declaration.
    ''' </summary>
    Public Sub New()
      MyBase.New()
    End Sub

    ''' <summary>
    ''' Copy this instance.
    ''' </summary>
    ''' <returns>Copies of CTsi</returns>
    Public Function Copy() As CTsi                    'ver1.1.5
      ' Strings are immutable, so assigning them is enough. The list and the extended
      ' configuration go through their own Copy rather than handing this instance's references to
      ' the copy.
      Dim objInfo As New CTsi
      With objInfo
        .Enable = Me.Enable
        .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
        .BoxNo = Me.BoxNo
        .TsiList = Me.TsiList.Copy
        .PrintAfterReceived = Me.PrintAfterReceived
        .TsiConfiguration2 = Me.TsiConfiguration2.Copy
        .TargetNo = Me.TargetNo
      End With
      Return objInfo
    End Function

    ''' <summary>
    ''' compare this instance with target object
    ''' </summary>
    ''' <param name="objInfo">c object of comparison</param>
    ''' <returns>True:matched False:unmatched</returns>
    Public Overloads Function Equals(ByVal objInfo As CTsi) As Boolean            'ver1.1.5
      ' This is an overload, not an override, so calls typed as Object still use reference
      ' equality. objInfo and every compared member on both sides must be non-Nothing, or the
      ' first Nothing reached raises NullReferenceException. Strings compare ordinally and
      ' case-sensitively, and the first mismatch returns False.
      With objInfo
        If Not (Enable.Equals(.Enable)) Then
          Return False
        End If
        If Not (NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox)) Then
          Return False
        End If    'ver1.1
        If Not (BoxNo.Equals(.BoxNo)) Then
          Return False
        End If    'ver1.1
        If Not (TsiList.Equals(.TsiList)) Then          'ver1.1.5
          Return False
        End If
        If Not (PrintAfterReceived.Equals(.PrintAfterReceived)) Then
          Return False
        End If
        If Not (TsiConfiguration2.Equals(.TsiConfiguration2)) Then
          Return False
        End If    'ver1.1
        If Not (TargetNo.Equals(.TargetNo)) Then
          Return False
        End If
      End With
      Return True
    End Function

    ''' <summary>
    ''' Judge the specified abberiviated number is linked or not
    ''' </summary>
    ''' <returns>True:Linked False:Not </returns>
    Public Function IsLinkedToAbbr(ByVal abbrNo As String) As Boolean            'ver1.1.5
      ' Returns on the first entry that links abbrNo. An empty TsiList gives False, and TsiList
      ' must not be Nothing.
      For Each myTsiSetting As CTsiSetting In TsiList
        If myTsiSetting.IsLinkedToAbbr(abbrNo) Then      'ver1.1.5
          Return True
        End If
      Next
      Return False
    End Function

    ''' <summary>
    ''' Judge the specified group abberiviated number is linked or not
    ''' </summary>
    ''' <returns>True:Linked False:Not </returns>
    Public Function IsLinkedToGroupAbbr(ByVal groupAbbrNo As String) As Boolean            'ver1.1.5
      ' Same scan as IsLinkedToAbbr, for a group abbreviated number.
      For Each myTsiSetting As CTsiSetting In TsiList
        If myTsiSetting.IsLinkedToGroupAbbr(groupAbbrNo) Then      'ver1.1.5
          Return True
        End If
      Next
      Return False
    End Function

    ''' <summary>
    ''' Judge the specified box id is linked or not 
    ''' </summary>
    ''' <returns>True:Linked False:Not </returns>
    Public Function IsLinkedToBox(ByVal boxID As String) As Boolean
      ' Same scan as IsLinkedToAbbr, for a box ID. Any one linked entry is enough.
      For Each myTsiSetting As CTsiSetting In TsiList
        If myTsiSetting.IsLinkedToBox(boxID) Then
          Return True
        End If
      Next
      Return False
    End Function

#Region " XmlSerializable property "

    ''' <summary>
    ''' Set the printing of received data Immediately by xmlSerialization
    ''' </summary>
    ''' <remarks>[ID: ]True:Print Immediately False:Memory Received</remarks>
    <XmlIgnore()> _
    Public Property IsPrintAfterReceived() As Boolean
      Get
        ' Nothing, empty and any text other than COMMON_ON all read as False. The match is
        ' case-sensitive. XmlIgnore leaves only the PrintAfterReceived string in the XML.
        If myPrintAfterReceived Is Nothing OrElse myPrintAfterReceived.Length = 0 Then
          Return False
        ElseIf myPrintAfterReceived.Equals(COMMON_ON) Then
          Return True
        Else
          Return False
        End If
      End Get
      Set(ByVal Value As Boolean)
        ' Only the stored code is written, so PrintAfterReceived and this Boolean view always
        ' agree. True becomes COMMON_ON, and False becomes COMMON_OFF, which reads back as False.
        If Value Then
          myPrintAfterReceived = COMMON_ON
        Else
          myPrintAfterReceived = COMMON_OFF
        End If
      End Set
    End Property

#End Region
  End Class
End Namespace
