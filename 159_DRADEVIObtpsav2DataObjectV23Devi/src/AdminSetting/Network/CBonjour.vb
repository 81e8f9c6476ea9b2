Imports System.Xml.Serialization

Namespace AdminSetting.Network

''' <summary>
''' Network Setting Bonjour Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CBonjour

    ''' <summary>
    ''' BonjourL/    (1byte)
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

    ''' <summary>
    ''' Bonjour    (32byte)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>32byte</remarks>
    Public Property BonjourName() As String
        Get
            Return myBonjourName
        End Get
        Set(ByVal Value As String)
            myBonjourName = Value
        End Set
    End Property
    Private myBonjourName As String = ""

    '20090107 add start
#Region " Public Function "

    ''' <summary>
    ''' R[
    ''' </summary>
    ''' <returns>R[yCV</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function Copy() As CBonjour
        ' Both fields are Strings, so copying the references gives an independent copy.
        Dim objInfo As New CBonjour
        With objInfo
            .Enable = Me.Enable
            .BonjourName = Me.BonjourName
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
    Public Function Equals(ByVal objInfo As CBonjour) As Boolean

        ' Overloads Object.Equals, so objInfo must not be Nothing. Comparison is ordinal and
        ' case-sensitive.
        With objInfo

            'ʃv
            If Me.Enable.Equals(.Enable) = False Then
                Return (False)
            End If
            If Me.BonjourName.Equals(.BonjourName) = False Then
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
            ' XmlIgnore keeps Enable as the only serialized form of the flag. Text that CBool
            ' cannot convert throws InvalidCastException here.
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr stores "True" or "False" in the field behind Enable.
            myEnable = CStr(Value)
        End Set
    End Property

End Class

End Namespace
