' Holds the permanent print settings: nested objects for the general, PCL, PostScript, TIFF, USB
' and driver-password settings, plus one string switch. The constructor creates every nested
' object and sets the switch to an empty string. Copy duplicates the nested objects through their
' own Copy methods. Equals compares all seven members in order. IsPswcDirectPrint gives the switch
' a Boolean view that is excluded from XML.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPrintSetting

#Region "Variables"
        Private myGeneralSetting As CGeneralSetting
        Private myPclSetting As CPclSetting
        Private myPsSetting As CPsSetting
        Private myTiffSetting As CTiffSetting
        Private myUsbPrint As CUsbPrint
        Private myPswcDirectPrint As String
        Private myDriverPasswordSetting As CDriverPasswordSetting


#End Region

#Region "Constructor"

        Public Sub New()
            myGeneralSetting = New CGeneralSetting
            myPclSetting = New CPclSetting
            myPsSetting = New CPsSetting
            myTiffSetting = New CTiffSetting
            myUsbPrint = New CUsbPrint
            ' An empty string here reads as True through IsPswcDirectPrint, because that getter
            ' returns False only for exactly "Off".
            myPswcDirectPrint = ""
            myDriverPasswordSetting = New CDriverPasswordSetting
        End Sub
#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Nested objects are copied through their own Copy, so changing the copy does not affect
        ''' this instance. The string is shared, which is fine because strings are immutable.
        ''' </summary>
        Public Function Copy() As CPrintSetting
            Dim objInfo As New CPrintSetting
            objInfo.GeneralSetting = Me.GeneralSetting.Copy
            objInfo.PclSetting = Me.PclSetting.Copy
            objInfo.PsSetting = Me.PsSetting.Copy
            objInfo.TiffSetting = Me.TiffSetting.Copy
            objInfo.UsbPrint = Me.UsbPrint.Copy
            objInfo.PswcDirectPrint = Me.PswcDirectPrint
            objInfo.DriverPasswordSetting = Me.DriverPasswordSetting.Copy


            Return objInfo

        End Function

        ''' <summary>
        ''' The argument and every member on both sides must not be Nothing. PswcDirectPrint is
        ''' compared as raw text, so "" and "On" are unequal even though both read as True through
        ''' IsPswcDirectPrint.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPrintSetting) As Boolean

            Dim objOther As CPrintSetting = objInfo

            If Not Me.GeneralSetting.Equals(objOther.GeneralSetting) Then
                Return False
            ElseIf Not Me.PclSetting.Equals(objOther.PclSetting) Then
                Return False
            ElseIf Not Me.PsSetting.Equals(objOther.PsSetting) Then
                Return False
            ElseIf Not Me.TiffSetting.Equals(objOther.TiffSetting) Then
                Return False
            ElseIf Not Me.UsbPrint.Equals(objOther.UsbPrint) Then
                Return False
            ElseIf Not Me.PswcDirectPrint.Equals(objOther.PswcDirectPrint) Then
                Return False
            ElseIf Not Me.DriverPasswordSetting.Equals(objOther.DriverPasswordSetting) Then
                Return False

            End If

            objOther = Nothing
            Return True

        End Function

#End Region

#Region "Properties"

        Public Property GeneralSetting() As CGeneralSetting
            Get
                Return myGeneralSetting
            End Get
            Set(ByVal value As CGeneralSetting)
                myGeneralSetting = value
            End Set
        End Property

        Public Property PclSetting() As CPclSetting
            Get
                Return myPclSetting
            End Get
            Set(ByVal value As CPclSetting)
                myPclSetting = value
            End Set
        End Property

        Public Property PsSetting() As CPsSetting
            Get
                Return myPsSetting
            End Get
            Set(ByVal value As CPsSetting)
                myPsSetting = value
            End Set
        End Property

        Public Property TiffSetting() As CTiffSetting
            Get
                Return myTiffSetting
            End Get
            Set(ByVal value As CTiffSetting)
                myTiffSetting = value
            End Set
        End Property

        Public Property UsbPrint() As CUsbPrint
            Get
                Return myUsbPrint
            End Get
            Set(ByVal value As CUsbPrint)
                myUsbPrint = value
            End Set
        End Property

        Public Property PswcDirectPrint() As String
            Get
                Return myPswcDirectPrint
            End Get
            Set(ByVal value As String)
                myPswcDirectPrint = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the CPower wrappers, this getter never rewrites the field. Nothing, "", "On" and
        ''' any other text all give True; only exactly "Off" gives False. The VB "=" operator treats
        ''' Nothing like "", so a Nothing field does not throw here.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> Public Property IsPswcDirectPrint() As Boolean
            Get

                If Me.myPswcDirectPrint = "Off" Then
                    Return False
                Else
                    Return True
                End If

            End Get
            Set(ByVal value As Boolean)
                ' The setter writes the literal strings "On" and "Off", which are not shared
                ' constants, so these texts must stay in step with the getter's "Off" test.
                If value = True Then
                    Me.myPswcDirectPrint = "On"
                Else
                    Me.myPswcDirectPrint = "Off"
                End If
            End Set
        End Property

        Public Property DriverPasswordSetting() As CDriverPasswordSetting
            Get
                Return myDriverPasswordSetting
            End Get
            Set(ByVal value As CDriverPasswordSetting)
                myDriverPasswordSetting = value
            End Set
        End Property

#End Region

    End Class

End Namespace
