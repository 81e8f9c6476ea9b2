' Holds the reference-licence settings as three strings: a mode, a group number and a permitted
' level. The class defines the mode values "Level" and "Group". The constructor and SetDefault
' apply the same defaults ("Level", "1", "0"), so a new instance equals one that has been reset.
' Copy duplicates the three strings and Equals compares them ordinally.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Namespace Address.Parameter
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> Public Class CReferLicence
        Private myUseReferLicence As String
        Private myReferGroupNo As String
        Private myReferPossibleLevel As String

        ''' <summary>
        ''' These two constants are the only mode values this class defines. The setter does not
        ''' check its input, so any other string is stored as given.
        ''' </summary>
        Public Const ComUseReferLicenceLevel As String = "Level"   ' ˎQlƎgpxQ̓C^[tF[XŋʕϊĂB
        Public Const ComUseReferLicenceGroup As String = "Group"   ' O[v|tF[XŎgpB
        Public Const ComReferGroupNoDef As String = "1"         ' QƃO[vԍ̃tHg
        Public Const ComReferPossibleLevelDef As String = "0"   ' Q\x̃tHg

        '********************Parameter Start******************************
        Public Property UseReferLicence() As String
            Get
                Return Me.myUseReferLicence
            End Get
            Set(ByVal Value As String)
                Me.myUseReferLicence = Value
            End Set
        End Property

        Public Property ReferGroupNo() As String
            Get
                Return Me.myReferGroupNo
            End Get
            Set(ByVal Value As String)
                Me.myReferGroupNo = Value
            End Set
        End Property

        Public Property ReferPossibleLevel() As String
            Get
                Return Me.myReferPossibleLevel
            End Get
            Set(ByVal Value As String)
                Me.myReferPossibleLevel = Value
            End Set
        End Property
        '********************Parameter End********************************

        Public Sub New()
            myUseReferLicence = ComUseReferLicenceLevel
            myReferGroupNo = ComReferGroupNoDef
            myReferPossibleLevel = ComReferPossibleLevelDef
        End Sub

        Public Function Copy() As CReferLicence
            Dim objInfo As New CReferLicence 'Return Value
            With objInfo
                .UseReferLicence = UseReferLicence
                .ReferGroupNo = ReferGroupNo
                .ReferPossibleLevel = ReferPossibleLevel
            End With
            Return objInfo
        End Function

        Overloads Function Equals(ByVal objInfo As CReferLicence) As Boolean
            Dim tmpReferLicence As CReferLicence = objInfo 'ʂ

            ' The comparison is ordinal and case-sensitive, so "Group" and "group" are unequal. A
            ' Nothing argument, or a field on this instance set to Nothing, raises
            ' NullReferenceException.
            If UseReferLicence.Equals(tmpReferLicence.UseReferLicence) = False Then Return False
            If ReferGroupNo.Equals(tmpReferLicence.ReferGroupNo) = False Then Return False
            If ReferPossibleLevel.Equals(tmpReferLicence.ReferPossibleLevel) = False Then Return False

            Return True
        End Function

        ''' <summary>
        ''' Resets this object in place to the constructor's values, so any other reference to the
        ''' same object also sees the defaults.
        ''' </summary>
        Sub SetDefault()
            UseReferLicence = ComUseReferLicenceLevel
            ReferGroupNo = ComReferGroupNoDef
            ReferPossibleLevel = ComReferPossibleLevelDef
        End Sub
    End Class
End Namespace
