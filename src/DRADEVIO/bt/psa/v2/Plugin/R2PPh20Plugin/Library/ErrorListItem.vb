Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define

Namespace Global.DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Library
    ''' <summary>
    ''' One failure found by Validater: the rule broken and, for a format rule, its pattern.
    ''' </summary>
    Public Class ErrorListItem
        Public ReadOnly Property ErrorStatus As Fixed.ERR_STATUS
        Public ReadOnly Property ErrorFormatPatternValue As String

        Public Sub New(ByVal enmErrorStatus As Fixed.ERR_STATUS, ByVal strFormatPatternValue As String)
            ErrorStatus = enmErrorStatus
            ErrorFormatPatternValue = strFormatPatternValue
        End Sub
    End Class
End Namespace
