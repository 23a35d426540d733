' Stand-in helper of the grid: the cell of a column edited by a RepositoryItemLookUpEdit, a combo
' cell that shows the text (DisplayMember) of the code (ValueMember) it holds (Mono's combo cell
' shows the code).
Imports System.ComponentModel
Imports DevExpress.Data

Namespace DevExpress.XtraGrid.Views.Grid

    Friend Class LookUpCell
        Inherits DataGridViewComboBoxCell

        ' The text of the list's row whose code is value (value itself when none). The list is read
        ' as it is: a BindingSource over it would reset it, and with it the grid being painted.
        Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter, ByVal context As DataGridViewDataErrorContexts) As Object
            For Each r As Object In ListBindingHelper.GetList(DataSource)
                If Object.Equals(ListSource.GetValue(r, ValueMember), value) Then value = ListSource.GetValue(r, DisplayMember) : Exit For
            Next
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function

    End Class

End Namespace
