' Holds seven string display settings for fax, each starting as an empty string so that a new
' instance copies and compares without Nothing values. Copy produces an independent instance field
' by field. Equals compares the same seven fields in order and stops at the first difference. The
' members carry no XML attributes, so XmlSerializer maps each public property to an element of the
' same name and relies on the parameterless constructor.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

    Public Class CFaxDisplay
        Private myDisplay As String
        Private mySearchKey As String
        Private myWellUse As String
        Private myPage As String
        Private myAddressType As String
        Private myAutoChangeReceiveDisplay As String
        Private myAutoChangeSendDisplay As String

        Public Property Display() As String
            Get
                Return myDisplay
            End Get
            Set(ByVal value As String)
                myDisplay = value
            End Set
        End Property

        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property

        Public Property WellUse() As String
            Get
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property

        Public Property Page() As String
            Get
                Return myPage
            End Get
            Set(ByVal value As String)
                myPage = value
            End Set
        End Property

        Public Property AddressType() As String
            Get
                Return myAddressType
            End Get
            Set(ByVal value As String)
                myAddressType = value
            End Set
        End Property

        Public Property AutoChangeReceiveDisplay() As String
            Get
                Return myAutoChangeReceiveDisplay
            End Get
            Set(ByVal value As String)
                myAutoChangeReceiveDisplay = value
            End Set
        End Property

        Public Property AutoChangeSendDisplay() As String
            Get
                Return myAutoChangeSendDisplay
            End Get
            Set(ByVal value As String)
                myAutoChangeSendDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' Fields start as empty strings rather than Nothing because Equals calls String.Equals on
        ''' this instance's values. When XmlSerializer reads XML that lacks one of these elements,
        ''' that property keeps the empty value.
        ''' </summary>
        Public Sub New()
            myDisplay = ""
            mySearchKey = ""
            myWellUse = ""
            myPage = ""
            myAddressType = ""
            myAutoChangeReceiveDisplay = ""
            myAutoChangeSendDisplay = ""
        End Sub

        ''' <summary>
        ''' Strings are immutable, so sharing the same string instances with the copy is enough to
        ''' keep the two objects independent.
        ''' </summary>
        Public Function Copy() As CFaxDisplay
            Dim returnValue As New CFaxDisplay

            With returnValue
                .Display = Display
                .SearchKey = SearchKey
                .WellUse = WellUse
                .Page = Page
                .AddressType = AddressType
                .AutoChangeReceiveDisplay = AutoChangeReceiveDisplay
                .AutoChangeSendDisplay = AutoChangeSendDisplay
            End With

            Return returnValue
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since the With block reads its properties. A Nothing
        ''' property on objInfo gives False, while a Nothing property on this instance raises
        ''' NullReferenceException. String.Equals is ordinal and case-sensitive, so "ABC" and "abc"
        ''' differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFaxDisplay) As Boolean
            With objInfo
                If Display.Equals(.Display) = False Then Return False
                If SearchKey.Equals(.SearchKey) = False Then Return False
                If WellUse.Equals(.WellUse) = False Then Return False
                If Page.Equals(.Page) = False Then Return False
                If AddressType.Equals(.AddressType) = False Then Return False
                If AutoChangeReceiveDisplay.Equals(.AutoChangeReceiveDisplay) = False Then Return False
                If AutoChangeSendDisplay.Equals(.AutoChangeSendDisplay) = False Then Return False
            End With

            Return True
        End Function
    End Class

End Namespace
