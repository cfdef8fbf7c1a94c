''' <summary>
''' The plug-in's list view columns.
''' </summary>
Public Class CListView
    Public Class CListColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of CListColumn)
    End Class

    Public Class CListColumn
        ''' <summary>The sub-item index that the column shows.</summary>
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property Text As String
        Public ReadOnly Property Width As Integer
        Public ReadOnly Property Alignment As HorizontalAlignment
        Public ReadOnly Property Visible As Boolean

        Public Sub New(ByVal intIndex As Integer, ByVal strText As String, ByVal intWidth As Integer, _
                       ByVal enmAlignment As HorizontalAlignment, ByVal blnVisible As Boolean)
            Index = intIndex
            Text = strText
            Width = intWidth
            Alignment = enmAlignment
            Visible = blnVisible
        End Sub

        ''' <summary>Adds the column to a list view's columns, unless it is hidden.</summary>
        Public Sub AddColumn(ByVal objColumns As ListView.ColumnHeaderCollection)
            If Visible Then
                objColumns.Add(Text, Width, Alignment)
            End If
        End Sub
    End Class
End Class
