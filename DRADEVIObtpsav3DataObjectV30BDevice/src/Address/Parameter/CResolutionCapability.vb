' Records which of five fixed resolutions, from 200x100 up to 600x600 dpi, are available, each as
' a text flag that starts as an empty string. XML serialization writes the string properties. The
' matching Is* Boolean properties are marked XmlIgnore and read and write the same fields through
' Visual Basic's Boolean and String conversions. For example, setting IsResol300_300 to True
' stores "True" in Resol300_300. Copy, Equals and SetDefault work only on the five string fields.
Imports PSLibrary.Constant
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Enums
Imports System
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Namespace Address.Parameter
    	''' <summary>
    	''' Resolution object class
    	''' </summary>
    	<Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")>
    	Public Class CResolutionCapability
    		''' <summary>
    		''' 200X100dpi resolution
    		''' </summary>
    		Private myResol200_100 As String = ""
    		Public Property Resol200_100() As String
    			Get
    				Return myResol200_100
    			End Get
    			Set(ByVal Value As String)
    				myResol200_100 = Value
    			End Set
    		End Property

    		''' <summary>
    		''' 200X200dpi resolution 
    		''' </summary>
    		Private myResol200_200 As String = ""
    		Public Property Resol200_200() As String
    			Get
    				Return myResol200_200
    			End Get
    			Set(ByVal Value As String)
    				myResol200_200 = Value
    			End Set
    		End Property

    		Private myResol300_300 As String = ""
    		Public Property Resol300_300() As String
    			Get
    				Return myResol300_300
    			End Get
    			Set(ByVal Value As String)
    				myResol300_300 = Value
    			End Set
    		End Property

    		Private myResol400_400 As String = ""
    		Public Property Resol400_400() As String
    			Get
    				Return myResol400_400
    			End Get
    			Set(ByVal Value As String)
    				myResol400_400 = Value
    			End Set
    		End Property

    		Private myResol600_600 As String = ""
    		Public Property Resol600_600() As String
    			Get
    				Return myResol600_600
    			End Get
    			Set(ByVal Value As String)
    				myResol600_600 = Value
    			End Set
    		End Property

    		''' <summary>
    		''' CResolutionCapability constructor
    		''' </summary>
    		Public Sub New()
    		End Sub

    		''' <summary>
    		''' Clone
    		''' </summary>
    		''' <returns></returns>
    		''' <remarks></remarks>
    		Public Function Copy() As CResolutionCapability
    			' The new instance starts with empty strings and then takes each of the five
    			' values. Strings are immutable, so the result shares no changeable state with
    			' this one.
    			Dim objInfo As New CResolutionCapability()
    			With objInfo
    				.Resol200_100 = Resol200_100
    				.Resol200_200 = Resol200_200
    				.Resol300_300 = Resol300_300
    				.Resol400_400 = Resol400_400
    				.Resol600_600 = Resol600_600
    			End With

    			Return objInfo
    		End Function

    		''' <summary>
    		''' Equals function
    		''' </summary>
    		''' <param name="objInfo"></param>
    		''' <returns></returns>
    		''' <remarks></remarks>
    		Public Overloads Function Equals(ByVal objInfo As CResolutionCapability) As Boolean
    			' The five strings are compared in order, ordinally and case-sensitively, so
    			' "True" and "true" differ here even though both read as True through the Is*
    			' properties. objInfo and all five values must be non-Nothing.
    			With objInfo
    				If Not Resol200_100.Equals(.Resol200_100) Then
    					Return False
    				End If
    				If Not Resol200_200.Equals(.Resol200_200) Then
    					Return False
    				End If
    				If Not Resol300_300.Equals(.Resol300_300) Then
    					Return False
    				End If
    				If Not Resol400_400.Equals(.Resol400_400) Then
    					Return False
    				End If
    				If Not Resol600_600.Equals(.Resol600_600) Then
    					Return False
    				End If
    			End With

    			Return True
    		End Function

    		''' <summary>
    		''' Set to default value
    		''' </summary>
    		''' <remarks></remarks>
    		Public Sub SetDefault()
    			' This returns every flag to an empty string, the same state as a new instance,
    			' not to "False".
    			myResol200_100 = ""
    			myResol200_200 = ""
    			myResol300_300 = ""
    			myResol400_400 = ""
    			myResol600_600 = ""
    		End Sub

    		''' <summary>
    		''' The getter converts the stored text to a Boolean and needs text such as "True",
    		''' "False" or a number, where nonzero reads as True. Reading it while the field is
    		''' still the empty default raises InvalidCastException, so set a value first. The
    		''' setter stores "True" or "False".
    		''' </summary>
    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsResol200_100() As Boolean
    			Get
    				Return myResol200_100
    			End Get
    			Set(ByVal Value As Boolean)
    				myResol200_100 = Value
    			End Set

    		End Property

    		''' <summary>
    		''' The same conversion rules as IsResol200_100 apply here, over the 200x200 field.
    		''' </summary>
    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsResol200_200() As Boolean
    			Get
    				Return myResol200_200
    			End Get
    			Set(ByVal Value As Boolean)
    				myResol200_200 = Value
    			End Set
    		End Property

    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsResol300_300() As Boolean
    			Get
    				Return myResol300_300
    			End Get
    			Set(ByVal Value As Boolean)
    				myResol300_300 = Value
    			End Set
    		End Property

    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsResol400_400() As Boolean
    			Get
    				Return myResol400_400
    			End Get
    			Set(ByVal Value As Boolean)
    				myResol400_400 = Value
    			End Set
    		End Property

    		<Xml.Serialization.XmlIgnore()>
    		Public Property IsResol600_600() As Boolean
    			Get
    				Return myResol600_600
    			End Get
    			Set(ByVal Value As Boolean)
    				myResol600_600 = Value
    			End Set
    		End Property


    	End Class
End Namespace
