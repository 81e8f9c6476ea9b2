' Holds five string settings for a multi-line function group: a PC-FAX mode, three number-display
' flags and a name-display value. The constructor gives every field a non-null default, Copy
' builds a new instance field by field, and Equals compares field by field, stopping at the first
' difference. Most fields are compared after ToLower while PcFaxSetting is compared exactly. A
' copy always equals its source, and two instances whose values differ only in letter case outside
' PcFaxSetting also count as equal.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    Public Class CMultiLinesFunction
        Private myPcFaxSetting As String
        Private myNumberDisplay As String
        Private myNumberDisplay3 As String
        Private myNumberDisplay4 As String
        Private myNameDisplay As String

        ''' <summary>
        ''' PC-FAX Setting
        ''' </summary>
        Public Property PcFaxSetting() As String
            Get
                Return myPcFaxSetting
            End Get
            Set(ByVal value As String)
                myPcFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Receiver's Number display
        ''' </summary>
        Public Property NumberDisplay() As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal value As String)
                myNumberDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' Receiver Number Display 3
        ''' </summary>
        Public Property NumberDisplay3() As String
            Get
                Return myNumberDisplay3
            End Get
            Set(ByVal value As String)
                myNumberDisplay3 = value
            End Set
        End Property

        ''' <summary>
        ''' Receiver Number Display 4
        ''' </summary>
        Public Property NumberDisplay4() As String
            Get
                Return myNumberDisplay4
            End Get
            Set(ByVal value As String)
                myNumberDisplay4 = value
            End Set
        End Property

        ''' <summary>
        ''' Receiver's Name display
        ''' </summary>
        Public Property NameDisplay() As String
            Get
                Return myNameDisplay
            End Get
            Set(ByVal value As String)
                myNameDisplay = value
            End Set
        End Property

#Region "Constructor"

        ''' <summary>
        ''' デフォルト値で初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The "None" and lowercase "false" defaults matter because Equals lower-cases the
            ' display flags, so a later "False" written by CStr still matches these.
            myPcFaxSetting = "None"
            myNumberDisplay = "false"
            myNumberDisplay3 = "false"
            myNumberDisplay4 = "false"
            ' Empty rather than null, so the ToLower call in Equals does not throw on a fresh
            ' instance.
            myNameDisplay = ""
        End Sub

#End Region

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMultiLinesFunction
            ' Every default of the new instance is overwritten below, so the copy carries only
            ' this instance's values; strings are immutable, so sharing the references creates no
            ' aliasing.
            Dim objCopyDest As New CMultiLinesFunction

            With objCopyDest
                .PcFaxSetting = Me.PcFaxSetting
                .NumberDisplay = Me.NumberDisplay
                .NumberDisplay3 = Me.NumberDisplay3
                .NumberDisplay4 = Me.NumberDisplay4
                .NameDisplay = Me.NameDisplay
            End With

            Return objCopyDest

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesFunction) As Boolean
            ' A null objInfo throws on the first member access in this With block rather than
            ' returning False.
            With objInfo
                ' Exact, case-sensitive match: "None" and "none" count as different.
                If Me.PcFaxSetting.Equals(.PcFaxSetting) = False Then Return False
                ' Compared after ToLower, so "False" and "false" are equal; a null value on either
                ' side throws.
                If Me.NumberDisplay.ToLower.Equals(.NumberDisplay.ToLower) = False Then Return False
                If Me.NumberDisplay3.ToLower.Equals(.NumberDisplay3.ToLower) = False Then Return False
                If Me.NumberDisplay4.ToLower.Equals(.NumberDisplay4.ToLower) = False Then Return False
                If Me.NameDisplay.ToLower.Equals(.NameDisplay.ToLower) = False Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace
