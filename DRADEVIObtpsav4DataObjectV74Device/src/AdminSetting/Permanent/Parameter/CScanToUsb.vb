Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Scan To USB Setting of PermanentDataSet [Application Management]
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CScanToUsb

        ''' <summary>
        ''' These are the only two texts IsEnable writes into Enable. The XML keeps the text form.
        ''' </summary>
        Private Const FUNC_STATUS_ON As String = "On"
        Private Const FUNC_STATUS_OFF As String = "Off"

        Private myEnable As String

        ' <summary>
        ' Enable in Scan To USB Setting Default
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ' <summary>
        ' Compare value of Enable with "On" or "Off".
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact text "Off" reads as False. Anything else reads as True, including
                ' "", Nothing or "off".
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

        ' <summary>
        ' Constructor
        ' </summary>
        ' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' Starts disabled, so a new record reports IsEnable = False.
            Me.myEnable = FUNC_STATUS_OFF
        End Sub

        ' <summary>
        ' Copy this instance of CScanToUsb to the new instance of CScanToUsb.
        ' </summary>
        ' <returns>the new instance of CScanToUsb.</returns>
        ' <remarks></remarks>
        Public Function Copy() As CScanToUsb
            Dim objNew As New CScanToUsb
            With objNew
                .Enable = Me.Enable
            End With
            Return objNew
        End Function

        'functions
        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : Comparing this instance of the CScanToUsb 
        '         with CScanToUsb instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CScanToUsb instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CScanToUsb) As Boolean
            With objInfo
                ' Compares the stored text, not IsEnable. "On" and "on" are therefore unequal even
                ' though both read as True. objInfo must not be Nothing.
                If Not Me.Enable.Equals(.Enable) Then Return False

            End With

            Return True
        End Function

    End Class
End Namespace
