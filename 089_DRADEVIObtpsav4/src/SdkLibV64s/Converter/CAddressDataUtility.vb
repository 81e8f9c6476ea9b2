' Copies box names from a user box list onto address entries whose box mode points at a box ID.
' The two overloads share the same logic, one for abbreviation entries and one for program-key
' entries. Each overload first builds a Hashtable from BoxID to the box's name. It then walks the
' entries and writes the matching name into BoxMode.Name. Entries whose ID is missing, non-numeric
' or unknown keep their current name.
Imports Symbol = DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common.CEnumDefine.EEditFlag
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV64s
Imports Common = DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common

Namespace SdkLibV64s.Converter
    Public Class CAddressDataUtility

#Region "Regist"


#End Region
#Region "DELETE"

#End Region
#Region "COMMON"
#End Region

#Region "UTIL"
        ''' <summary>
        ''' Update BoxName | IOT-C0003-7656 | [F-OP《IOT TMS》]宛先登録時,宛先の使用先がボックスの場合、ボックス登録を行う
        ''' </summary>
        ''' <param name="oAbbrCollection"></param>
        ''' <param name="oUserBoxList"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As CAbbrCollection, ByVal oUserBoxList As CUserBoxList)
            ' Any Nothing or empty input makes the method return without touching anything.
            If oAbbrCollection Is Nothing Then
                Return
            End If
            If oAbbrCollection.Count = 0 Then
                Return
            End If
            If oUserBoxList Is Nothing Then
                Return
            End If
            If oUserBoxList.Count = 0 Then
                Return
            End If
            ' Assigning through the indexer overwrites existing keys, so if two boxes share a
            ' BoxID, the later one in the list supplies the name.
            Dim htBoxIdList As New Hashtable
            For i As Integer = 0 To oUserBoxList.Count - 1
                htBoxIdList(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
            Next
            Dim strBoxId As String
            For i As Integer = 0 To oAbbrCollection.Count - 1
                strBoxId = oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID
                If strBoxId Is Nothing Then
                    Continue For
                End If
                ' Non-numeric IDs such as "A1" are skipped before the lookup; numeric ones still
                ' need an exact key match.
                If Not IsNumeric(strBoxId) Then
                    Continue For
                End If
                If Not htBoxIdList.Contains(strBoxId) Then
                    Continue For
                End If
                ' Convert.ToString turns a Nothing box name into "", so a matched entry with no
                ' name ends up with an empty Name rather than Nothing.
                oAbbrCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(htBoxIdList(strBoxId))
            Next
        End Sub
        ''' <summary>
        ''' Update BoxName | IOT-C0003-7656 | [F-OP《IOT TMS》]宛先登録時,宛先の使用先がボックスの場合、ボックス登録を行う
        ''' </summary>
        ''' <param name="oProgramKeyCollection"></param>
        ''' <param name="oUserBoxList"></param>
        ''' <remarks></remarks>
        Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As CProgramKeyCollection, ByVal oUserBoxList As CUserBoxList)
            ' This overload mirrors the abbreviation version step for step, but reads and writes
            ' the BoxMode of program-key entries.
            If oProgramKeyCollection Is Nothing Then
                Return
            End If
            If oProgramKeyCollection.Count = 0 Then
                Return
            End If
            If oUserBoxList Is Nothing Then
                Return
            End If
            If oUserBoxList.Count = 0 Then
                Return
            End If
            ' Builds the same BoxID-to-name lookup as the first overload; duplicate IDs resolve to
            ' the last box.
            Dim htBoxIdList As New Hashtable
            For i As Integer = 0 To oUserBoxList.Count - 1
                htBoxIdList(oUserBoxList(i).BoxID) = oUserBoxList(i).ComInf.BoxName
            Next
            Dim strBoxId As String
            For i As Integer = 0 To oProgramKeyCollection.Count - 1
                strBoxId = oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.BoxID
                If strBoxId Is Nothing Then
                    Continue For
                End If
                If Not IsNumeric(strBoxId) Then
                    Continue For
                End If
                ' Unknown box IDs leave the program key's existing Name unchanged.
                If Not htBoxIdList.Contains(strBoxId) Then
                    Continue For
                End If
                oProgramKeyCollection.Item(i).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(htBoxIdList(strBoxId))
            Next
        End Sub
#End Region
    End Class
End Namespace
