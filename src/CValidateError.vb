Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define

''' <summary>
''' The string table keys of validation errors.
''' </summary>
Public Class CValidateError
    ''' <summary>"Error_" and the rule, then "_" and the pattern when there is one: "Error_Necessary".</summary>
    Public Shared Function ToResource(ByVal enmErrorStatus As Fixed.ERR_STATUS, ByVal strFormatPatternValue As String) As String
        Dim strResource As String = "Error_" & enmErrorStatus.ToString()
        If strFormatPatternValue <> "" Then
            strResource &= "_" & strFormatPatternValue
        End If
        Return strResource
    End Function

    ''' <summary>
    ''' Sets strErrorResource when the box destination is blank: the box ID when blnUseBoxID,
    ''' else the box number.
    ''' </summary>
    Public Shared Sub CheckNeccesaryBox(ByVal objAddressInfo As DataObject.Device.Address.CAddressInfo, _
                                        ByRef strErrorResource As String, ByVal blnUseBoxID As Boolean)
        If blnUseBoxID Then
            If Trim(objAddressInfo.BoxID) = "" Then
                strErrorResource = "Error_NecessaryBoxID"
            End If
        ElseIf Trim(objAddressInfo.BoxNo) = "" Then
            strErrorResource = "Error_NecessaryBoxNo"
        End If
    End Sub
End Class
