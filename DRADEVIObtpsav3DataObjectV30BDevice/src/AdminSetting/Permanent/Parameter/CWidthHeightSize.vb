' Holds a width and a height as text, with Copy producing an independent duplicate and Equals
' comparing both values.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CWidthHeightSize
        Public Sub New()
            ' Starting both values at the empty string rather than Nothing lets Equals call
            ' String.Equals on them without a null check.
            myWidth = ""
            myHeight = ""
        End Sub
        ''' <summary>
        ''' Strings are immutable, so copying the references gives a duplicate that changes
        ''' independently of this instance.
        ''' </summary>
        Public Function Copy() As CWidthHeightSize
            Dim cln As New CWidthHeightSize
            With cln
                .Width = Me.Width
                .Height = Me.Height
            End With
            Return cln
        End Function


        ''' <summary>
        ''' String.Equals is ordinal and case-sensitive, so "10" and "10.0" count as different.
        ''' Passing Nothing throws NullReferenceException because the argument is read without a
        ''' check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CWidthHeightSize) As Boolean
            With objInfo
                If Me.Width.Equals(objInfo.Width) = False Then Return False
                If Me.Height.Equals(objInfo.Height) = False Then Return False
            End With
            Return True
        End Function


        Private myWidth As String
        Private myHeight As String

        Public Property Width() As String
            Get
                Return myWidth
            End Get
            Set(ByVal Value As String)
                myWidth = Value
            End Set
        End Property
        Public Property Height() As String
            Get
                Return myHeight
            End Get
            Set(ByVal Value As String)
                myHeight = Value
            End Set
        End Property
    End Class
End Namespace
