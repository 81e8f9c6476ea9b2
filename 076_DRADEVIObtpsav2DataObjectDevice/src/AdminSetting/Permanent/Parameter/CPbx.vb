' Holds a PBX setting made of an Enable text flag, which defaults to "False", and an outline
' access code string. Copy duplicates both. Equals compares them as exact strings, with Enable
' checked first.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common


Namespace AdminSetting.Permanent.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPbx

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myEnable As String
        ''' <summary>
        ''' This access code is free text with no format checks in this class. It is stored, copied
        ''' and compared exactly as given.
        ''' </summary>
        Private myOutlineAccessCode As String

#Region "Public Property"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access OutlineAccessCode
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property OutlineAccessCode() As String
            Get
                Return myOutlineAccessCode
            End Get
            Set(ByVal value As String)
                myOutlineAccessCode = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myEnable = "False"
            ' The "False" default for Enable and the empty code give a new object non-Nothing
            ' fields, which Equals needs.
            myOutlineAccessCode = ""


        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied Pbx object</returns>
        Public Function Copy() As CPbx

            Dim objResult As New CPbx()
            With objResult
                ' Both members are immutable strings, so assigning them is enough for an
                ' independent copy.
                .Enable = Enable
                .OutlineAccessCode = OutlineAccessCode
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CPbx) As Boolean

            With objInfo
                ' This is a text comparison, so Enable values of "False" and "false" are reported
                ' as different.
                If Enable.Equals(.Enable) = False Then Return False
                If OutlineAccessCode.Equals(.OutlineAccessCode) = False Then Return False

                Return True
            End With

        End Function
#End Region
    End Class
End Namespace
