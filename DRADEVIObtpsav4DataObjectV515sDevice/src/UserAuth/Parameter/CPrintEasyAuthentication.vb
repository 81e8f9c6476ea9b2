' Wraps an enable switch and one server-setting object, serialized as PrintEasyAuthentication,
' together with an edit flag that records the entry's editing state and is never written to XML.
' IsEnable maps the Enable string to a Boolean the same way the server setting maps its switches,
' and IsError and IsEdited classify the edit flag. Copy carries the edit flag over, but Equals
' compares only Enable and ServerSetting, so two objects in different edit states can still be
' equal.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter


   <Xml.Serialization.XmlTypeAttribute( TypeName:="PrintEasyAuthentication" )> _
   Public Class CPrintEasyAuthentication
#Region " Member Variables "
      ''' <summary>
      ''' Starts as "" rather than Off; IsEnable treats that as disabled and rewrites the field to
      ''' Off the first time it is read.
      ''' </summary>
      Private myEnable As String = ""
      Private myServerSetting As New CPrintEasyAuthServerSetting
      Private myEditFlag As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag = Common.CEnumDefine.EEditFlag.NotRegistered
      ''' <summary>
      ''' Private copies of the On/Off text, with the same values as the public constants in
      ''' CPrintEasyAuthServerSetting.
      ''' </summary>
      Private Const COMMON_ON As String = "On"
      Private Const COMMON_OFF As String = "Off"
#End Region

#Region " Properties "
      Public Property Enable() As String
         Get
            Return myEnable
         End Get
         Set( ByVal Value As String )
            myEnable = Value
         End Set
      End Property

      <Xml.Serialization.XmlElement( ElementName:="ServerSetting" )> _
      Public Property ServerSetting() As CPrintEasyAuthServerSetting
         Get
            Return myServerSetting
         End Get
         Set( ByVal Value As CPrintEasyAuthServerSetting )
            myServerSetting = Value
         End Set
      End Property
#End Region

#Region " Methods "
      Public Function Copy() As CPrintEasyAuthentication
         Dim objPrintEasyAuthentication As New CPrintEasyAuthentication
         With objPrintEasyAuthentication
            .Enable = Me.Enable
            .ServerSetting = Me.ServerSetting.Copy()
            ' EditFlag is copied even though Equals ignores it.
            .EditFlag = Me.EditFlag
         End With
         Return objPrintEasyAuthentication
      End Function

      ''' <summary>
      ''' Only Enable and ServerSetting take part; EditFlag is left out. objInfo must not be
      ''' Nothing.
      ''' </summary>
      Public Function Equals( ByVal objInfo As CPrintEasyAuthentication ) As Boolean
         With objInfo
            If ( Me.Enable.Equals( objInfo.Enable ) = False ) Then
               Return False
            ElseIf ( Me.ServerSetting.Equals( objInfo.ServerSetting ) = False ) Then
               Return False
            End If

         End With
         Return True
      End Function
#End Region

#Region " Properties "

      ''' <summary>
      ''' The getter stores Off in place of an empty or Nothing Enable, then returns True only for
      ''' an exact, case-sensitive On.
      ''' </summary>
      <Xml.Serialization.XmlIgnore()>
      Public Property IsEnable() As Boolean
         Get
            If String.IsNullOrEmpty( myEnable ) Then myEnable = COMMON_OFF
            If myEnable.Equals( COMMON_ON ) Then
               Return True
            Else
               Return False
            End If
         End Get
         Set( ByVal Value As Boolean )
            If Value Then
               myEnable = COMMON_ON
            Else
               myEnable = COMMON_OFF
            End If
         End Set
      End Property

      <Xml.Serialization.XmlIgnore()>
      Public Property EditFlag() As Common.CEnumDefine.EEditFlag
         Get
            Return myEditFlag
         End Get
         Set( ByVal Value As Common.CEnumDefine.EEditFlag )
            myEditFlag = Value
         End Set
      End Property

      ''' <summary>
      ''' True for either error state, OnError or OnErrorDuplicate; any other flag, including
      ''' Modified, gives False.
      ''' </summary>
      Public Function IsError() As Boolean
         Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.OnError,
                Common.CEnumDefine.EEditFlag.OnErrorDuplicate
               Return True
            Case Else
               Return False
         End Select
      End Function

      ''' <summary>
      ''' True only for Modified. An entry whose flag later changes to an error state no longer
      ''' counts as edited.
      ''' </summary>
      Public Function IsEdited() As Boolean
         Select Case myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified
               Return True
            Case Else
               Return False
         End Select
      End Function

#End Region

   End Class
End Namespace
