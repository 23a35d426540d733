' Stand-in helper of DevExpress.Data: turns a grid's DataSource (BindingSource, DataTable, DataView,
' DataSet or list) into the BindingSource the stand-in grid works on, and reads/writes a row's fields.
Imports System.ComponentModel

Namespace DevExpress.Data

    Public NotInheritable Class ListSource

        Private Sub New()
        End Sub

        Public Shared Function ToBindingSource(ByVal dataSource As Object) As BindingSource
            If dataSource Is Nothing Then Return Nothing
            Dim bs As BindingSource = TryCast(dataSource, BindingSource)
            If bs IsNot Nothing Then Return bs
            Dim ds As DataSet = TryCast(dataSource, DataSet)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 Then Return New BindingSource(ds.Tables(0), "")
            Return New BindingSource(dataSource, "")
        End Function

        Public Shared Function GetValue(ByVal row As Object, ByVal field As String) As Object
            If row Is Nothing OrElse field = "" Then Return Nothing
            Dim drv As DataRowView = TryCast(row, DataRowView)
            If drv IsNot Nothing Then
                If Not drv.DataView.Table.Columns.Contains(field) Then Return Nothing
                Return drv(field)
            End If
            Dim p As PropertyDescriptor = TypeDescriptor.GetProperties(row).Find(field, True)
            If p Is Nothing Then Return Nothing
            Return p.GetValue(row)
        End Function

        Public Shared Sub SetValue(ByVal row As Object, ByVal field As String, ByVal value As Object)
            If row Is Nothing OrElse field = "" Then Exit Sub
            Dim drv As DataRowView = TryCast(row, DataRowView)
            If drv IsNot Nothing Then
                If value Is Nothing Then value = DBNull.Value
                drv(field) = value
                Exit Sub
            End If
            Dim p As PropertyDescriptor = TypeDescriptor.GetProperties(row).Find(field, True)
            If p IsNot Nothing Then p.SetValue(row, value)
        End Sub
    End Class

End Namespace
