' Holds one paper tray's settings for XML serialization: five strings plus three nested objects
' for paper size, current level and custom paper data. Every field starts non-Nothing, as empty
' strings and new nested instances, so Copy and Equals can use a fresh instance without null
' checks. Copy passes each nested object to its own Copy method. Equals checks the fields in
' declaration order and stops at the first mismatch.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(TypeName:="Tray")> _
    Public Class CTray

        Private myTrayID As String = ""
        Private myType As String = ""
        Private myName As String = ""
        ''' <summary>
        ''' Created with the tray, so PaperSize is not Nothing on a new instance; Copy and Equals
        ''' dereference it and require it to stay non-Nothing.
        ''' </summary>
        Private myPaperSize As New CTrayUnitPaperSize
        Private myWide As String = ""
        Private myMediaType As String = ""
        Private myCurrentLevel As New CCommonPaperCurrentLevel
        Private myCustomPaperData As New CCustomPaperData

        '< added: 31/12/2019 >
        Public Const TrayType_FixedTray As String = "FixedTray"
        ''' <summary>
        ''' Candidate values for Type; the Type setter stores any string and does not check it
        ''' against these constants.
        ''' </summary>
        Public Const TrayType_UniversalTray As String = "UniversalTray"
        Public Const TrayType_Lct As String = "Lct"
        Public Const TrayType_Lcc As String = "Lcc"
        Public Const TrayType_MultiManual As String = "MultiManual"

        Public Property TrayID() As String
            Get
                Return (Me.myTrayID)
            End Get
            Set(ByVal Value As String)
                Me.myTrayID = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return (Me.myName)
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                Return (Me.myPaperSize)
            End Get
            Set(ByVal Value As CTrayUnitPaperSize)
                Me.myPaperSize = Value
            End Set
        End Property

        Public Property Wide() As String
            Get
                Return (Me.myWide)
            End Get
            Set(ByVal Value As String)
                Me.myWide = Value
            End Set
        End Property

        Public Property MediaType() As String
            Get
                Return (Me.myMediaType)
            End Get
            Set(ByVal Value As String)
                Me.myMediaType = Value
            End Set
        End Property

        Public Property CurrentLevel() As CCommonPaperCurrentLevel
            Get
                Return (Me.myCurrentLevel)
            End Get
            Set(ByVal Value As CCommonPaperCurrentLevel)
                Me.myCurrentLevel = Value
            End Set
        End Property

        Public Property CustomPaperData() As CCustomPaperData
            Get
                Return (Me.myCustomPaperData)
            End Get
            Set(ByVal Value As CCustomPaperData)
                Me.myCustomPaperData = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings are assigned by reference, which suffices because strings are immutable; the
        ''' three nested objects go through their own Copy methods instead of being shared.
        ''' </summary>
        Public Function Copy() As CTray
            Dim objCopy As New CTray
            objCopy.TrayID = Me.TrayID
            objCopy.Type = Me.Type
            objCopy.Name = Me.Name
            ' CTrayUnitPaperSize.Copy builds a new instance and copies its Dimension through
            ' CCommonDimension.Copy.
            objCopy.PaperSize = Me.PaperSize.Copy
            objCopy.Wide = Me.Wide
            objCopy.MediaType = Me.MediaType
            objCopy.CurrentLevel = Me.CurrentLevel.Copy()
            objCopy.CustomPaperData = Me.CustomPaperData.Copy()

            Return (objCopy)
        End Function

        Public Function Equals(ByVal objInfo As CTray) As Boolean

            ' Precondition: objInfo and every field of this instance must be non-Nothing.
            ' String.Equals here is ordinal and case-sensitive.
            With objInfo
                Select Case True
                    Case Not Me.TrayID.Equals(.TrayID) : Return (False)
                    Case Not Me.Type.Equals(.Type) : Return (False)
                    Case Not Me.Name.Equals(.Name) : Return (False)
                    ' Delegates to CTrayUnitPaperSize.Equals, which compares size code, dimension
                    ' and feed direction in that order.
                    Case Not Me.PaperSize.Equals(.PaperSize) : Return (False)
                    Case Not Me.Wide.Equals(.Wide) : Return (False)
                    Case Not Me.MediaType.Equals(.MediaType) : Return (False)
                    Case Not Me.CurrentLevel.Equals(.CurrentLevel) : Return (False)
                    Case Not Me.CustomPaperData.Equals(.CustomPaperData) : Return (False)
                End Select

            End With

            ' Reached only when all eight fields match.
            Return (True)
        End Function

    End Class
End Namespace
