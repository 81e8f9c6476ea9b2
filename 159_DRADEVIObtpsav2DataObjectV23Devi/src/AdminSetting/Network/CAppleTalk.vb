Imports System.Xml.Serialization

Namespace AdminSetting.Network

''' <summary>
''' Network Setting AppleTalk Class
''' </summary>
<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Network")> _
Public Class CAppleTalk

    ''' <summary>
    ''' AppleTalkL/    (1byte)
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
    ''' Printer Name    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>20byte</remarks>
    Public Property PrinterName() As String
        Get
            Return myPrinterName
        End Get
        Set(ByVal Value As String)
            myPrinterName = Value
        End Set
    End Property
    Private myPrinterName As String = ""

    ''' <summary>
    ''' Zone    
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Zone() As Parameter.CZone
        Get
            Return myZone
        End Get
        Set(ByVal Value As Parameter.CZone)
            myZone = Value
        End Set
    End Property
    ''' <summary>
    ''' The class starts with its own zone, so Zone is never Nothing. Copy and Equals dereference
    ''' it.
    ''' </summary>
    Private myZone As New Parameter.CZone


    '20090107 add start
#Region " Public Function "

    ''' <summary>
    ''' R[
    ''' </summary>
    ''' <returns>R[yCV</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' </history>
    Public Function Copy() As CAppleTalk
        Dim objInfo As New CAppleTalk
        With objInfo
            .Enable = Me.Enable
            .PrinterName = Me.PrinterName
            ' Zone goes through its own Copy, so the copy does not share zone data with this
            ' instance.
            .Zone = Me.Zone.Copy()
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
    Public Function Equals(ByVal objInfo As CAppleTalk) As Boolean

        ' Overloads Object.Equals, so objInfo must not be Nothing. String fields are compared
        ' ordinally and case-sensitively. Zone is compared through its own Equals.
        With objInfo

            'ʃv
            If Me.Enable.Equals(.Enable) = False Then
                Return (False)
            End If
            If Me.PrinterName.Equals(.PrinterName) = False Then
                Return (False)
            End If
            If Me.Zone.Equals(.Zone) = False Then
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
            ' XmlIgnore keeps this out of the XML, so Enable stays the only serialized form of the
            ' flag. Text in Enable that CBool cannot convert throws InvalidCastException here.
            Return CBool(myEnable)
        End Get
        Set(ByVal Value As Boolean)
            ' CStr writes "True" or "False", and that is the text Enable then serializes.
            myEnable = CStr(Value)
        End Set
    End Property

End Class

End Namespace
