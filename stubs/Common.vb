' Stand-in for the host program's DataObject library: the enumerations that device data shares.
Namespace DRADEVIO.bt.psa.v2.DataObject.Device.Common
    Public Class CEnumDefine
        Public Enum SendModeType
            None
            Email
            Ftp
            Smb
            Fax
            Ifax
            Box
            Abbr
            GroupAbbr
        End Enum

        ''' <summary>0 is left unnamed: a send group text that names none of these reads as it.</summary>
        Public Enum SendGroupType
            Scan = 1
            Fax
            SGT_EMAIL
            SGT_FTP
        End Enum

        Public Enum EEditFlag
            None
            Nomal
            Add
            Edit
            Edited
            EditDefault
            Invalid
            ImportEdit
            ImportInvalid
        End Enum

        Public Enum FoolsCapType
            None
            Fls1
            Fls2
            Fls3
            Fls4
            Fls5
            Fls6
        End Enum

        Public Enum MarketAreaType
            Other
            Japan
            USA
            EC
        End Enum

        ''' <summary>The member named by the text, or 0 when the text names none.</summary>
        Friend Shared Function Parse(Of T As Structure)(ByVal strValue As String) As T
            Dim result As T = Nothing
            [Enum].TryParse(strValue, result)
            Return result
        End Function
    End Class
End Namespace
