' Describes one paper tray as string fields plus two nested objects, a CTrayUnitPaperSize for the
' loaded paper and a CCommonPaperCurrentLevel, mapped to the XML type name Tray. Every value is
' stored exactly as assigned, with no parsing or validation. Copy and Equals walk the same fields
' in the same order and hand the nested objects to their own Copy and Equals. A new field
' therefore has to be added to both methods before it takes part in cloning and comparison.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(TypeName:="Tray")> _
    Public Class CTray
        Private myTrayID As String = ""
        Private myType As String = ""
        Private myName As String = ""
        ''' <summary>
        ''' Both nested objects are created up front because Copy and Equals dereference PaperSize
        ''' and CurrentLevel without a check; if either property is set to Nothing, both methods
        ''' raise NullReferenceException.
        ''' </summary>
        Private myPaperSize As New CTrayUnitPaperSize()
        Private myWide As String = ""
        Private myMediaType As String = ""
        Private myCurrentLevel As New CCommonPaperCurrentLevel()

        ''' <summary>
        ''' These are names for the tray kinds; the Type property is not checked against them and
        ''' keeps any string assigned to it.
        ''' </summary>
        Public Const TrayType_FixedTray As String = "FixedTray"
        Public Const TrayType_UniversalTray As String = "UniversalTray"
        Public Const TrayType_Lct As String = "Lct"
        Public Const TrayType_Lcc As String = "Lcc"
        Public Const TrayType_MultiManual As String = "MultiManual"



        Public Property TrayID() As String
            Get
                Return myTrayID
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        Public Property PaperSize() As CTrayUnitPaperSize
            Get
                Return myPaperSize
            End Get
            Set(ByVal Value As CTrayUnitPaperSize)
                myPaperSize = Value
            End Set
        End Property

        Public Property Wide() As String
            Get
                Return myWide
            End Get
            Set(ByVal Value As String)
                myWide = Value
            End Set
        End Property

        Public Property MediaType() As String
            Get
                Return myMediaType
            End Get
            Set(ByVal Value As String)
                myMediaType = Value
            End Set
        End Property

        Public Property CurrentLevel() As CCommonPaperCurrentLevel
            Get
                Return myCurrentLevel
            End Get
            Set(ByVal Value As CCommonPaperCurrentLevel)
                myCurrentLevel = Value
            End Set
        End Property

        '**********************************************************
        '
        '機能：本インスタンスの複製を作成する
        '
        '引数：なし
        '
        '戻り値：複製情報
        '
        '**********************************************************
        Public Function Copy() As CTray
            Dim myCopy As New CTray
            With myCopy
                .TrayID = Me.TrayID
                .Type = Me.Type
                .Name = Me.Name
                ' PaperSize gets a new object through CTrayUnitPaperSize.Copy, so editing the size
                ' fields of the copy leaves this tray unchanged.
                .PaperSize = Me.PaperSize.Copy()
                .Wide = Me.Wide
                .MediaType = Me.MediaType
                .CurrentLevel = Me.CurrentLevel.Copy()
            End With
            Return (myCopy)
        End Function
        '**********************************************************
        '
        '機能：与えられた値が現在の値に等しいかを返す
        '
        '引数：objInfo - 比較対象
        '
        '戻り値：True - 等しい
        '　　　　False - 等しくない
        '
        '**********************************************************
        Public Overloads Function Equals(ByVal objInfo As CTray) As Boolean
            ' objInfo must not be Nothing, because its properties are read directly; the
            ' collection Equals methods instead return False for Nothing. Fields are compared in
            ' declaration order with case-sensitive ordinal equality, and the first difference
            ' returns False. This is an overload rather than an override of Object.Equals, so a
            ' call made through an Object-typed reference still compares identity.
            With objInfo
                If (Not Me.TrayID.Equals(.TrayID)) Then
                    Return (False)
                End If
                If (Not Me.Type.Equals(.Type)) Then
                    Return (False)
                End If
                If (Not Me.Name.Equals(.Name)) Then
                    Return (False)
                End If
                If (Not Me.PaperSize.Equals(.PaperSize)) Then
                    Return (False)
                End If
                If (Not Me.Wide.Equals(.Wide)) Then
                    Return (False)
                End If
                If (Not Me.MediaType.Equals(.MediaType)) Then
                    Return (False)
                End If
                If (Not Me.CurrentLevel.Equals(.CurrentLevel)) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class

End Namespace
