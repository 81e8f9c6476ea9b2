Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CDistributedScanSetting
        Private Const FUNC_STATUS_ON As String = "On"    ' Enabled status
        Private Const FUNC_STATUS_OFF As String = "Off"  ' Disabled status

        Private myEnable As String = FUNC_STATUS_OFF
        ''' <summary>Property for the Enable attribute</summary>
        ''' <value>Enable</value>
        ''' <returns>Enable</returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy Function
        ''' </summary>
        ''' <returns>Same object</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDistributedScanSetting
            Dim objInfo As New CDistributedScanSetting

            With objInfo
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Function
        ''' </summary>
        ''' <param name="objInfo">checked object</param>
        ''' <returns>True:Same
        ''' False:Not Same</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDistributedScanSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and this side's Enable must not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Property for myEnable element</summary>
        ''' <value>Default value to Load.(Invalid)</value>
        ''' <returns>Default value to Load.(Invalid)</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" reads False. "", Nothing, "off" and any other text
                ' read True, which is the opposite default from the Is* getters in the other
                ' classes.
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
