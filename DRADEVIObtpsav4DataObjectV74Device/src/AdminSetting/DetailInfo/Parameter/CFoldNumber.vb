Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' [AdminSetting]Information class for Fold Number setting.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CFoldNumber

        ''' <summary>Field of "CenterFold".</summary>
        Private myCenterFold As String = "1"
        ''' <summary>Field of "CenterFold".</summary>
        Public Property CenterFold() As String
            Get
                ' Both fold values start as "1", not empty. XmlSerializer keeps these initial
                ' values for elements missing from the XML, so a missing count reads back as "1".
                Return myCenterFold
            End Get
            Set(ByVal value As String)
                myCenterFold = value
            End Set
        End Property

        ''' <summary>Field of "LetterFold".</summary>
        Private myLetterFold As String = "1"
        ''' <summary>Field of "LetterFold".</summary>
        Public Property LetterFold() As String
            Get
                Return myLetterFold
            End Get
            Set(ByVal value As String)
                myLetterFold = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Create the deep copy of this instance.
        ''' </summary>
        ''' <returns>The copy of this instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFoldNumber
            Dim objNew As New CFoldNumber
            With objNew
                .CenterFold = Me.CenterFold
                .LetterFold = Me.LetterFold
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Determines whether the specified CFoldNumber is equal to this instance.
        ''' </summary>
        ''' <param name="objInfo">The object to compare.</param>
        ''' <returns>true if the specified object is equal to this instance; otherwise, false.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFoldNumber) As Boolean
            ' Counts are compared as text, not numbers, so "1" and "01" differ. objInfo must not
            ' be Nothing, and neither may this instance's strings.
            With objInfo
                If Me.CenterFold.Equals(.CenterFold) = False Then Return False
                If Me.LetterFold.Equals(.LetterFold) = False Then Return False

                Return True
            End With
        End Function

    End Class

End Namespace
