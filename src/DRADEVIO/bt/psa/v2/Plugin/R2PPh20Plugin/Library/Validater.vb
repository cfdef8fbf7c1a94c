Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define

Namespace Global.DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Library
    ''' <summary>
    ''' Checks one item of an object by one rule. It is shared, so ErrorItem_ABBR and ErrorStatus
    ''' are set before each Execute.
    ''' </summary>
    Public Class Validater
        Public Shared ErrorItem_ABBR As Fixed.ABBR
        Public Shared ErrorStatus As Fixed.ERR_STATUS
        ''' <summary>The ErrorListItem of each failure of the last Execute.</summary>
        Public Shared ErrorLists As New ArrayList

        ''' <summary>
        ''' Reads the item by its property path (SendConfiguration_AddressInfo_SendMode is
        ''' SendConfiguration.AddressInfo.SendMode) and returns False when it breaks the rule.
        ''' </summary>
        Public Shared Function Execute(ByVal objTarget As Object) As Boolean
            ErrorLists.Clear()
            Dim objValue As Object = objTarget
            For Each strProperty As String In ErrorItem_ABBR.ToString().Split("_"c)
                objValue = CallByName(objValue, strProperty, CallType.Get)
            Next

            If ErrorStatus = Fixed.ERR_STATUS.Necessary AndAlso Trim(CStr(objValue)) = "" Then
                ErrorLists.Add(New ErrorListItem(ErrorStatus, ""))
            End If
            Return ErrorLists.Count = 0
        End Function
    End Class
End Namespace
