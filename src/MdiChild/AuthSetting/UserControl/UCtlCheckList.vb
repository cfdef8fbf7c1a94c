Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Library

Namespace MdiChild.AuthSetting.UserControl
''' <summary>
''' A check list of function permissions. Each item is keyed by the resource key it is set with and
''' shows that key's text from the string table.
''' </summary>
Public Class UCtlCheckList
    Inherits System.Windows.Forms.UserControl

    ''' <summary>Raised when the user ticks or unticks an item, not while the list is being updated.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As EventArgs)

    Friend WithEvents lstItems As New ListView
    Private myUpdating As Boolean

    Public Sub New()
        lstItems.Dock = DockStyle.Fill
        Me.Controls.Add(lstItems)
    End Sub

    ''' <summary>The plug-in's list style, with a check box on each item and one column of texts.</summary>
    Public Sub InitControl(ByVal objParameterInfo As CParameterInfo)
        CFormUtility.SetListViewStyle(lstItems, Nothing, Nothing, True)
        lstItems.HeaderStyle = ColumnHeaderStyle.None
        lstItems.Columns.Clear()
        lstItems.Columns.Add("", -2)
    End Sub

    Public Sub BeginUpdate()
        myUpdating = True
        lstItems.BeginUpdate()
    End Sub

    Public Sub EndUpdate()
        lstItems.EndUpdate()
        myUpdating = False
    End Sub

    ''' <summary>Ticks or unticks the item of strKey, added first when the list has none.</summary>
    Public Sub SetData(ByVal strKey As String, ByVal blnChecked As Boolean)
        Dim objItem As ListViewItem = lstItems.Items(strKey)
        If objItem Is Nothing Then
            objItem = lstItems.Items.Add(strKey, CResource.GetResource(strKey, strKey, ""), -1)
        End If
        objItem.Checked = blnChecked
    End Sub

    Public Sub GetData(ByVal strKey As String, ByRef blnChecked As Boolean)
        blnChecked = GetChecked(strKey)
    End Sub

    Public Function GetChecked(ByVal strKey As String) As Boolean
        Return lstItems.Items(strKey).Checked
    End Function

    Private Sub lstItems_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles lstItems.ItemChecked
        If Not myUpdating Then
            RaiseEvent DataChanged(Me, e)
        End If
    End Sub
End Class
End Namespace
