Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
  ''' <summary>
  ''' XmlType fixes the serialized type name as AutoPowerOff.
  ''' </summary>
  <XmlType(TypeName:="AutoPowerOff")> _
  Public Class CAutoPowerOff
    '***********************
    '***Id:
    '***********************
    Private myEnable As String
    Private myTime As CTimeValue

    '***********************
    '***Parameters
    '***********************
    Public Const COMMON_ON As String = "On"
    ''' <summary>
    ''' Mode off
    ''' </summary>
    Public Const COMMON_OFF As String = "Off"

    '************************
    '*** Properties        **
    '************************

    ''' <summary>
    ''' Enable
    ''' </summary>
    ''' <remarks>
    ''' [ID]
    ''' </remarks>
    Public Property Enable() As String
      Get
        Return Me.myEnable
      End Get
      Set(ByVal value As String)
        Me.myEnable = value
      End Set
    End Property

    ''' <summary>
    ''' Time
    ''' </summary>
    ''' <remarks>
    ''' [ID]
    ''' </remarks>
    Public Property Time() As CTimeValue
      Get
        Return Me.myTime
      End Get
      Set(ByVal value As CTimeValue)
        Me.myTime = value
      End Set
    End Property

    ''' <summary>
    ''' CAutoPowerOff
    ''' </summary>
    Public Sub New()
      ' Defaults are set here rather than at the declarations. Enable starts as COMMON_OFF, so
      ' this class stores On/Off text, where sibling Enable fields default to "False".
      MyBase.New()
      myEnable = COMMON_OFF
      myTime = New CTimeValue
    End Sub

    ''' <summary>
    ''' Master data copy process
    ''' </summary>
    ''' <returns>Copied master object</returns>
    Public Function Copy() As CAutoPowerOff
      Dim newCAutoPowerOff As New CAutoPowerOff
      With newCAutoPowerOff
        .Enable = Me.Enable
        ' Time must be non-Nothing, because it goes through its own Copy.
        .Time = Me.Time.Copy
      End With

      Return newCAutoPowerOff
    End Function

    ''' <summary>
    ''' Data sorage compare
    ''' </summary>
    ''' <param name="objCAutoPowerOff">Inner master data</param>
    ''' <returns>True:compare result is same,  False:compare result is diffrent</returns>
    Public Overloads Function Equals(ByVal objCAutoPowerOff As CAutoPowerOff) As Boolean
      ' Enable and Time must be non-Nothing on both sides. A Nothing Enable on this instance only
      ' becomes safe after IsEnable has been read.
      With objCAutoPowerOff
        If Not Me.Enable.Equals(.Enable) Then
          Return False
        End If
        If Not Me.Time.Equals(.Time) Then
          Return False
        End If
      End With

      Return True
    End Function

#Region " XmlSerializable property "
    ''' <summary>
    ''' [ID] Enable Xml
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
      Get
        ' Reading IsEnable rewrites a Nothing or empty Enable to COMMON_OFF. A read can therefore
        ' change what Enable returns and what Equals compares afterwards.
        If myEnable Is Nothing OrElse myEnable = String.Empty Then
          myEnable = COMMON_OFF
        End If

        ' Only exact, case-sensitive COMMON_ON gives True.
        If myEnable.Equals(COMMON_ON) Then
          Return True
        End If

        Return False
      End Get
      Set(ByVal value As Boolean)
        If value Then
          myEnable = COMMON_ON
        Else
          myEnable = COMMON_OFF
        End If
      End Set
    End Property
#End Region
  End Class
End Namespace
