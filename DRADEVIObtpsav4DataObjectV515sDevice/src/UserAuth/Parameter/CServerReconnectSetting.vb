' Stores whether server reconnects happen at an interval, together with the interval as text. A
' new object starts as NonInterval with "30". Copy duplicates both strings, and Equals compares
' them exactly, ordinal and case-sensitive.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

   ''' <summary>
   ''' XmlType names the serialized type ServerReconnectSetting instead of the class name.
   ''' </summary>
   <Xml.Serialization.XmlTypeAttribute( TypeName:="ServerReconnectSetting" )> _
   Public Class CServerReconnectSetting
#Region " Member Variables "
      Private myServerReconnect As String = ServerReconnect_NonInterval
      Private myIntervalTime As String = "30"
      ''' <summary>
      ''' These are the two values used for ServerReconnect, but its setter itself accepts any
      ''' string.
      ''' </summary>
      Public Const ServerReconnect_NonInterval As String = "NonInterval"
      Public Const ServerReconnect_Interval As String = "Interval"
#End Region

#Region " Properties "
      Public Property ServerReconnect() As String
         Get
            Return myServerReconnect
         End Get
         Set( ByVal Value As String )
            myServerReconnect = Value
         End Set
      End Property

      Public Property IntervalTime() As String
         Get
            Return myIntervalTime
         End Get
         Set( ByVal Value As String )
            myIntervalTime = Value
         End Set
      End Property

#End Region

#Region " Methods "
      Public Function Copy() As CServerReconnectSetting
         Dim objCServerReconnectSetting As New CServerReconnectSetting
         With objCServerReconnectSetting
            .ServerReconnect = Me.ServerReconnect
            .IntervalTime = Me.IntervalTime
         End With
         Return objCServerReconnectSetting
      End Function

      Public Function Equals( ByVal objInfo As CServerReconnectSetting ) As Boolean
         With objInfo
            ' A Nothing argument throws NullReferenceException.
            If Not Me.ServerReconnect.Equals( objInfo.ServerReconnect ) Then
               Return False
            ElseIf Not Me.IntervalTime.Equals( objInfo.IntervalTime ) Then
               Return False
            End If
         End With
         Return True
      End Function

#End Region

   End Class

End Namespace
