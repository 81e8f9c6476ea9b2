' Holds a paper selection as two strings, Type and SizeCode, both starting empty. Copy duplicates
' them, and Equals returns True only when both match exactly.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common


Namespace AdminSetting.Permanent.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPaperSelect

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myType As String
        ''' <summary>
        ''' The size code is kept as text and never parsed here, so "4" and "04" count as different
        ''' values.
        ''' </summary>
        Private mySizeCode As String


#Region "Public Property"

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access SizeCode
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal value As String)
                mySizeCode = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myType = ""
            ' Both fields start as empty strings. Equals relies on this, because it calls
            ' String.Equals on this instance's own fields.
            mySizeCode = ""

        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied PaperSelect object</returns>
        Public Function Copy() As CPaperSelect

            Dim objResult As New CPaperSelect()
            With objResult
                ' Both members are immutable strings, so assigning them yields an independent
                ' copy.
                .Type = Type
                .SizeCode = SizeCode
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CPaperSelect) As Boolean

            With objInfo
                ' Type is checked before SizeCode, and the first mismatch returns False. objInfo
                ' must not be Nothing.
                If Type.Equals(.Type) = False Then Return False
                If SizeCode.Equals(.SizeCode) = False Then Return False

                Return True
            End With

        End Function
#End Region
    End Class
End Namespace
