Imports System.Xml.Serialization

Namespace AdminSetting.Network

''' <summary>
''' Network Setting Ftpd Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CFtpd

    ''' <summary>
    ''' FTPdL/  (1byte)   
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>1byte</remarks>
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property
    ''' <summary>
    ''' Starts as "False" so that IsEnable can convert it with CBool before anything is assigned.
    ''' </summary>
    Private myEnable As String = "False" '(m)1byte

    '20090107 add start
#Region " Public Function "

    ''' <summary>
    ''' R[
    ''' </summary>
    ''' <returns>R[yCV</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function Copy() As CFtpd
        ' The only field is a String, so the copy shares nothing that can change.
        Dim objInfo As New CFtpd
        With objInfo
            .Enable = Me.Enable
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' f[^r
    ''' </summary>
    ''' <returns>
    ''' True : ΏۃI[Ft@CX    
    ''' False : Ώۃ}~}ti[X{t@lg񂠂   
    ''' </returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function Equals(ByVal objInfo As CFtpd) As Boolean

        ' Overloads Object.Equals, so objInfo must not be Nothing. The comparison is ordinal and
        ' case-sensitive.
        With objInfo

            'ʃv
            If Me.Enable.Equals(.Enable) = False Then
                Return (False)
            End If

        End With

        Return (True)

    End Function

#End Region
    '20090107 add end

    ''' <summary>
    ''' Enable as Boolean
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' XmlIgnore keeps Enable as the only serialized form. Text that CBool cannot convert
            ' throws InvalidCastException.
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = CStr(Value)
        End Set
    End Property

End Class

End Namespace
