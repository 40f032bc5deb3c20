Imports System.Windows.Forms

Public Class dlgAddRemote
    ''' <summary>
    ''' Lists the available remote types and returns the chosen one's TypeID, or -1 on Abbrechen
    ''' or when nothing is chosen.
    ''' </summary>
    Public Function GetRemoteTypeID() As Integer
        For Each xType As IRemoteInformation In clsGenericRemote.AvailableTypes
            Dim xItem As New ListViewItem(xType.Name)
            xItem.Tag = xType.TypeID
            If xType.Picture IsNot Nothing Then
                imgTypes.Images.Add(xType.Picture)
                xItem.ImageIndex = imgTypes.Images.Count - 1
            End If
            lstTypes.Items.Add(xItem)
        Next
        If ShowDialog() <> Windows.Forms.DialogResult.OK OrElse lstTypes.SelectedItems.Count = 0 Then Return -1
        Return CInt(lstTypes.SelectedItems(0).Tag)
    End Function
End Class
