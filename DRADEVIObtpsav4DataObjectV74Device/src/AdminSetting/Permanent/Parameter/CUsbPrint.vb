Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' USB Print
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUsbPrint

        Private myEnable As String

        ''' <summary>
        ''' Constant FUNC_STAUS_ON
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FUNC_STAUS_ON As String = "On"

        ''' <summary>
        ''' Constant FUNC_STAUS_OFF
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FUNC_STAUS_OFF As String = "Off"

        ''' <summary>
        ''' USB Print
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "Off", the only value IsEnable reads as False.
        ''' </summary>
        Public Sub New()
            myEnable = FUNC_STAUS_OFF
        End Sub

        Public Function Copy() As CUsbPrint
            Dim objNewinstance As New CUsbPrint()
            With objNewinstance
                .Enable = Me.Enable
            End With
            Return objNewinstance
        End Function

        ''' <summary>
        ''' Raw text comparison, so "Off" and "off" differ here. objInfo and Enable must be
        ''' non-null.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUsbPrint) As Boolean
            Dim objTarget As CUsbPrint = objInfo
            If Not Me.Enable.Equals(objTarget.Enable) Then
                Return False
            End If
            objTarget = Nothing
            Return True
        End Function

        ''' <summary>
        ''' USB Print is True/False        
        ''' </summary>
        ''' <value>True or False</value>
        ''' <returns>bool</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Anything other than the exact text "Off" reads as enabled: "", "False", "off"
                ' and Nothing all give True. This is the opposite default from CUsbList, where
                ' only "On" counts.
                If myEnable = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnable = FUNC_STAUS_ON
                Else
                    myEnable = FUNC_STAUS_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
