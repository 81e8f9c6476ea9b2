' Holds two permission values, FaxPrint and PcPrint, as strings that default to empty. Copy
' duplicates them, and Equals compares both literally, checking FaxPrint first.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common


Namespace AdminSetting.Permanent.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPermission

#Region " Enum "

#End Region

        ' Private variable declaration
        Private myFaxPrint As String
        ''' <summary>
        ''' There are no constants or validation for either permission, so any text assigned or
        ''' deserialized is kept as is.
        ''' </summary>
        Private myPcPrint As String

#Region "Public Property"

        Public Property FaxPrint() As String
            Get
                Return myFaxPrint
            End Get
            Set(ByVal value As String)
                myFaxPrint = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------------------------------------------------------
        '//--------------------------------------
        '// Property to access PcPrint
        '//--------------------------------------
        '--------------------------------------------------------------------------------------------------------------------------------------

        Public Property PcPrint() As String
            Get
                Return myPcPrint
            End Get
            Set(ByVal value As String)
                myPcPrint = value
            End Set
        End Property


        '--------------------------------------------------------------------------------------------------------------------------------------
        ' Constructor
        '--------------------------------------------------------------------------------------------------------------------------------------
        Public Sub New()

            ' Default property values
            myFaxPrint = ""
            ' Empty-string defaults keep Equals from calling String.Equals on Nothing for a new
            ' object.
            myPcPrint = ""
        End Sub
#End Region

#Region "Public Method"

        ''' <summary>
        '''  Copy object value to new object
        ''' </summary>
        ''' <returns>Copied Permission object</returns>
        Public Function Copy() As CPermission

            Dim objResult As New CPermission()
            With objResult
                ' Both members are immutable strings, so plain assignment gives an independent
                ' copy.
                .FaxPrint = FaxPrint
                .PcPrint = PcPrint
            End With
            Return objResult

        End Function


        ''' <summary>
        '''  Compare value with other object
        ''' </summary>
        ''' <param name="objInfo">Object for comparing</param>
        ''' <returns>Result of comparing [True/False]</returns>
        Public Function Equals(ByVal objInfo As CPermission) As Boolean

            With objInfo
                ' The first mismatch returns False, so PcPrint is compared only when FaxPrint
                ' matched. objInfo must not be Nothing.
                If FaxPrint.Equals(.FaxPrint) = False Then Return False
                If PcPrint.Equals(.PcPrint) = False Then Return False

                Return True
            End With

        End Function
#End Region
    End Class

End Namespace
