' Holds the permanent print settings: six nested parameter objects, each created at construction,
' and one string setting for PSWC direct print. Copy copies every nested object through its own
' Copy and assigns the string directly. Equals checks the same seven members in the same order and
' stops at the first difference. IsPswcDirectPrint is a Boolean view of that string; the
' serializer ignores it, and it reads and writes the same backing field.
Option Strict On
Option Explicit On

Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    Public Class CPrintSetting
        Public Property GeneralSetting() As Parameter.CGeneralSetting
            Get
                Return Me.myGeneralSetting
            End Get
            Set(ByVal Value As Parameter.CGeneralSetting)
                Me.myGeneralSetting = Value
            End Set
        End Property
        Private myGeneralSetting As Parameter.CGeneralSetting = New Parameter.CGeneralSetting

        Public Property PclSetting() As Parameter.CPclSetting
            Get
                Return Me.myPclSetting
            End Get
            Set(ByVal Value As Parameter.CPclSetting)
                Me.myPclSetting = Value
            End Set
        End Property
        Private myPclSetting As Parameter.CPclSetting = New Parameter.CPclSetting

        Public Property PsSetting() As Parameter.CPsSetting
            Get
                Return Me.myPsSetting
            End Get
            Set(ByVal Value As Parameter.CPsSetting)
                Me.myPsSetting = Value
            End Set
        End Property
        Private myPsSetting As Parameter.CPsSetting = New Parameter.CPsSetting

        Public Property TiffSetting() As Parameter.CTiffSetting
            Get
                Return Me.myTiffSetting
            End Get
            Set(ByVal Value As Parameter.CTiffSetting)
                Me.myTiffSetting = Value
            End Set
        End Property
        Private myTiffSetting As Parameter.CTiffSetting = New Parameter.CTiffSetting

        Public Property UsbPrint() As Parameter.CUsbPrint
            Get
                Return Me.myUsbPrint
            End Get
            Set(ByVal Value As Parameter.CUsbPrint)
                Me.myUsbPrint = Value
            End Set
        End Property
        Private myUsbPrint As Parameter.CUsbPrint = New Parameter.CUsbPrint

        Public Property PswcDirectPrint() As String
            Get
                Return Me.myPswcDirectPrint
            End Get
            Set(ByVal Value As String)
                Me.myPswcDirectPrint = Value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty rather than Off, which matters to IsPswcDirectPrint: an empty value reads
        ''' as True there.
        ''' </summary>
        Private myPswcDirectPrint As String = ""


        Public Property DriverPasswordSetting() As Parameter.CDriverPasswordSetting
            Get
                Return Me.myDriverPasswordSetting
            End Get
            Set(ByVal Value As Parameter.CDriverPasswordSetting)
                Me.myDriverPasswordSetting = Value
            End Set
        End Property
        Private myDriverPasswordSetting As Parameter.CDriverPasswordSetting = New Parameter.CDriverPasswordSetting


        ''' <summary>
        ''' Any nested property set to Nothing on Me makes its Copy call throw. PswcDirectPrint may
        ''' be Nothing, since it is only assigned.
        ''' </summary>
        Public Function Copy() As CPrintSetting
			Dim newCopy As CPrintSetting = New CPrintSetting

			With newCopy

				.GeneralSetting = Me.GeneralSetting.Copy
				.PclSetting = Me.PclSetting.Copy
				.PsSetting = Me.PsSetting.Copy
				.TiffSetting = Me.TiffSetting.Copy
				.UsbPrint = Me.UsbPrint.Copy
				.PswcDirectPrint = Me.PswcDirectPrint
				.DriverPasswordSetting = Me.DriverPasswordSetting.Copy

			End With
			
			Return newCopy

		End Function

		''' <summary>
		''' This is Overloads rather than Overrides, so Object.Equals is untouched. PswcDirectPrint
		''' is compared with String.Equals, which is ordinal and case-sensitive and throws if Me
		''' holds Nothing there. objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPrintSetting) As Boolean
			With objInfo

				'GeneralSetting
				If (Me.GeneralSetting.Equals(.GeneralSetting) = False) Then
					Return False
				End If

				'PclSetting
				If (Me.PclSetting.Equals(.PclSetting) = False) Then
					Return False
				End If

				'PsSetting
				If (Me.PsSetting.Equals(.PsSetting) = False) Then
					Return False
				End If

				'TiffSetting
				If (Me.TiffSetting.Equals(.TiffSetting) = False) Then
					Return False
				End If

				'UsbPrint
				If (Me.UsbPrint.Equals(.UsbPrint) = False) Then
					Return False
				End If

				'PswcDirectPrint
				If (Me.PswcDirectPrint.Equals(.PswcDirectPrint) = False) Then
					Return False
				End If

				'DriverPasswordSetting
				If (Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) = False) Then
					Return False
				End If

			End With
			
			Return True

		End Function


		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsPswcDirectPrint() As Boolean
			Get
				' Only the exact string Off reads as False. Everything else reads as True,
				' including the default empty string, Nothing and other casings such as off.
				' Example: a new instance reports True until the setter stores Off.
				If (Me.myPswcDirectPrint = "Off") Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal Value As Boolean)
				' The setter always stores On or Off, whereas the getter leaves the stored value
				' unchanged.
				If Value = True Then
					Me.myPswcDirectPrint = "On"
				Else
					Me.myPswcDirectPrint = "Off"
				End If
			End Set
		End Property


    End Class
End Namespace
