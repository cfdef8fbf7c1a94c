Namespace Global.DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Define
    Public Class Fixed
        ''' <summary>
        ''' The items of a program key (ABBR), each named by its property path with "_" between
        ''' the properties.
        ''' </summary>
        Public Enum ABBR
            AbbrNo
            SendConfiguration_AddressInfo_SendMode
        End Enum

        ''' <summary>The rules an item is checked by.</summary>
        Public Enum ERR_STATUS
            Necessary
            FormatPattern
        End Enum
    End Class
End Namespace
