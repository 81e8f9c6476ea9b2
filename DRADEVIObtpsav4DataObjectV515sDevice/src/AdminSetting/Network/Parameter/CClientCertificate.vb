Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Check Client Certification parameter structure and property
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CClientCertificate
        ''' <summary>Client Certificate Enable Flag (ON)</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Client Certificate Enable Flag (OFF)</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Enable starts as "" rather than "Off", so it serialises empty until IsEnable is read or
        ''' set. The class has no XmlType attribute, so XmlSerializer uses the class name as the
        ''' type name.
        ''' </summary>
        Private myEnable As String = ""
        ''' <summary>Property for Enable element</summary>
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
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copy object
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CClientCertificate
            Dim objInfo As New CClientCertificate

            With objInfo
                .Enable = Me.Enable
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Check object
        ''' </summary>
        ''' <param name="objInfo">checked object</param>
        ''' <returns>True:Identical
        ''' False:Nonidentical</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CClientCertificate) As Boolean
            With objInfo
                ' objInfo must not be Nothing. Comparison is ordinal, so "" and "Off" are unequal
                ' even though IsEnable reads both as False.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>Property for myEnable element</summary>
        ''' <value>True is On, False is Off</value>
        ''' <returns>True is On, False is Off</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty or Nothing Enable reads as off and is left as it is.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    Return False
                End If

                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal blnKerberos As Boolean)
                If blnKerberos = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
