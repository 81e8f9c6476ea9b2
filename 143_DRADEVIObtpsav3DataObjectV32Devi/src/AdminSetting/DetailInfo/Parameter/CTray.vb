Imports System.Xml.Serialization


Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' A class to store Trays of the device.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CTray
        ''' <summary>
        ''' Every string field starts as "" rather than Nothing, so Equals can call String.Equals on
        ''' it without a null check and XmlSerializer writes an element for each. If a field is
        ''' later set to Nothing on this object, Equals throws when it reaches that field.
        ''' </summary>
        Private myTrayID As String = ""
        Private myType As String = ""
        Private myName As String = ""
        ''' <summary>
        ''' PaperSize and CurrentLevel are created up front so Copy and Equals can use them
        ''' directly. Assigning Nothing to either makes both methods throw.
        ''' </summary>
        Private myPaperSize As CTrayUnitPaperSize = New CTrayUnitPaperSize
        Private myWide As String = ""
        Private myMediaType As String = ""
        Private myCurrentLevel As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonPaperCurrentLevel

        ''' <summary>
        ''' Constant of tray type
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TrayType_FixedTray As String = "FixedTray"

        ''' <summary>
        ''' Constant of tray type
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TrayType_UniversalTray As String = "UniversalTray"

        ''' <summary>
        ''' Constant of tray type
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TrayType_Lct As String = "Lct"

        ''' <summary>
        ''' Constant of tray type
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TrayType_Lcc As String = "Lcc"

        ''' <summary>
        ''' Constant of tray type
        ''' </summary>
        ''' <remarks></remarks>
        Public Const TrayType_MultiManual As String = "MultiManual"


        ''' <summary>
        ''' TrayID of tray
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal value As String)
                myTrayID = value
            End Set
        End Property

        ''' <summary>
        ''' Type of tray
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' Name of tray
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' Paper size of tray
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                Return myPaperSize
            End Get
            Set(ByVal value As CTrayUnitPaperSize)
                myPaperSize = value
            End Set
        End Property

        ''' <summary>
        ''' Wide of tray
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Wide() As String
            Get
                Return myWide
            End Get
            Set(ByVal value As String)
                myWide = value
            End Set
        End Property

        ''' <summary>
        ''' Media type of tray
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal value As String)
                myMediaType = value
            End Set
        End Property

        ''' <summary>
        ''' Current level of paper in the tray
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CurrentLevel() As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonPaperCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal value As DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CCommonPaperCurrentLevel)
                myCurrentLevel = value
            End Set
        End Property

        ''' <summary>
        ''' A methode copies tray information to new CTray class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTray
            ' The copy is deep. Strings cannot be changed in place, so they are shared. PaperSize
            ' and CurrentLevel get their own copies, so editing the copy's nested objects leaves
            ' this tray unchanged.
            Dim objInfo As New CTray

            With objInfo
                .TrayID = TrayID
                .Type = Type
                .Name = Name
                .PaperSize = PaperSize.Copy
                .Wide = Wide
                .MediaType = MediaType
                .CurrentLevel = CurrentLevel.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' This method is to compare with another object.
        ''' </summary>
        ''' <param name="objInfo">The another object which will be compared with this object (Type: CTray)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTray) As Boolean
            ' objInfo must not be Nothing, because With reads it on the first check. Strings are
            ' compared with String.Equals, which is ordinal and case-sensitive, so "A4" and "a4"
            ' differ. The first mismatch returns False and the remaining fields are not read.
            With objInfo

                If Not Me.TrayID.Equals(.TrayID) Then
                    Return False
                ElseIf Not Me.Type.Equals(.Type) Then
                    Return False
                ElseIf Not Me.Name.Equals(.Name) Then
                    Return False
                ElseIf Not Me.PaperSize.Equals(.PaperSize) Then
                    Return False
                ElseIf Not Me.Wide.Equals(.Wide) Then
                    Return False
                ElseIf Not Me.MediaType.Equals(.MediaType) Then
                    Return False
                ElseIf Not Me.CurrentLevel.Equals(.CurrentLevel) Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

End Namespace
