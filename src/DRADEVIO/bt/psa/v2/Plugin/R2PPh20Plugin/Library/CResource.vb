Namespace Global.DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Library
    ''' <summary>
    ''' The plug-in's string table, CResource.resx beside this file.
    ''' </summary>
    Public Class CResource
        Private Shared ReadOnly myResourceManager As New System.Resources.ResourceManager(GetType(CResource))

        ''' <summary>
        ''' The text of strKey in the culture strCultureName ("" for the user's own), or strDefault
        ''' when the table holds no such key.
        ''' </summary>
        Public Shared Function GetResource(ByVal strKey As String, ByVal strDefault As String, ByVal strCultureName As String) As String
            Dim objCulture As Globalization.CultureInfo = Globalization.CultureInfo.CurrentUICulture
            If strCultureName <> "" Then
                objCulture = New Globalization.CultureInfo(strCultureName)
            End If
            Dim strText As String = myResourceManager.GetString(strKey, objCulture)
            If strText Is Nothing Then
                Return strDefault
            End If
            Return strText
        End Function
    End Class
End Namespace
