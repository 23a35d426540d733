' Stand-in for the host's grid view (NTSGridView): a DevExpress GridView with the row jobs of the
' table forms (new, save, delete, restore the current row of the form's BindingSource, asking the
' user through oApp), the NTSAllow* switches and the NTS* row events.
Partial Public Module CLN__STD
    Public Class NTSGridView
        Inherits DevExpress.XtraGrid.Views.Grid.GridView

        Public Property NTSAllowInsert As Boolean = True
        Public Property NTSAllowDelete As Boolean = True
        ' Pictures of the check-box cells (designer settings; the stand-in draws plain boxes).
        Public Property NTSPictureChecked As String = ""
        Public Property NTSPictureUnchecked As String = ""
        Public Property NTSAllowUpdate As Boolean = True
        Public Property NTSMenuContext As Object
        Public oMenu As CLE__MENU
        Public strTitolo As String = ""

        ''' <summary>Raised when the grid leaves a row (the form saves it; Allow = False keeps it).</summary>
        Public Event NTSBeforeRowUpdate As DevExpress.XtraGrid.Views.Base.RowAllowEventHandler
        Public Event NTSFocusedRowChanged As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventHandler
        Public Event NTSNewRow As EventHandler

        Public Sub New()
            AddHandler BeforeRowUpdate, Sub(s, e) RaiseEvent NTSBeforeRowUpdate(Me, e)
            AddHandler FocusedRowChanged, Sub(s, e) RaiseEvent NTSFocusedRowChanged(Me, e)
            AddHandler InitNewRow, Sub(s, e) RaiseEvent NTSNewRow(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Height of the rows: at least 20, as Mono's grid draws no text in lower rows.</summary>
        Public Shadows Property RowHeight As Integer
            Get
                Return MyBase.RowHeight
            End Get
            Set(ByVal value As Integer)
                MyBase.RowHeight = Math.Max(value, 20)
            End Set
        End Property

        Public Sub NTSSetParam(ByVal Menu As CLE__MENU, ByVal strTit As String)
            oMenu = Menu
            strTitolo = strTit
        End Sub

        Private ReadOnly Property App As CLE__APP
            Get
                If oMenu IsNot Nothing Then Return oMenu.App
                Return CLE__APP.AppCorrente
            End Get
        End Property

        ''' <summary>The value of a cell of the focused row; DBNull for a row with no value yet
        ''' (the new row).</summary>
        Public Shadows Function GetFocusedRowCellValue(ByVal column As DevExpress.XtraGrid.Columns.GridColumn) As Object
            Dim o As Object = MyBase.GetFocusedRowCellValue(column)
            Return If(o Is Nothing, DBNull.Value, o)
        End Function

        Public Shadows Function GetFocusedRowCellValue(ByVal strCampo As String) As Object
            Dim o As Object = MyBase.GetFocusedRowCellValue(strCampo)
            Return If(o Is Nothing, DBNull.Value, o)
        End Function

        ''' <summary>The data row of the focused grid row (Nothing when none).</summary>
        Public Function NTSGetCurrentDataRow() As DataRow
            Return GetFocusedDataRow()
        End Function

        ''' <summary>Adds a new row and focuses it (also where the user may not insert rows: the
        ''' host's lot form FRMMGANLO adds its new lot so with NTSAllowInsert off).</summary>
        Public Sub NTSNuovo(Optional ByVal strFiller As String = "")
            AddNewRow()
            MoveFirstColumn()
        End Sub

        Public Sub NTSMoveFirstColunn()
            MoveFirstColumn()
        End Sub

        Private Sub MoveFirstColumn()
            Dim primo As DevExpress.XtraGrid.Columns.GridColumn = Nothing
            For Each c As DevExpress.XtraGrid.Columns.GridColumn In Columns
                If c.Visible AndAlso (primo Is Nothing OrElse c.VisibleIndex < primo.VisibleIndex) Then primo = c
            Next
            If primo IsNot Nothing Then FocusedColumn = primo
        End Sub

        ''' <summary>What to do with the current row before leaving it: Abort when it has no changes,
        ''' else the user's answer to "save?" (Yes, No or Cancel; Yes without asking when bNoDomanda).</summary>
        Public Function NTSSalvaRigaCorrente(ByVal dc As BindingSource, ByVal bModificato As Boolean, Optional ByVal bNoDomanda As Boolean = False) As DialogResult
            If Not bModificato Then Return DialogResult.Abort
            ' the row being edited in the grid goes into the table first
            CloseEditor()
            If dc IsNot Nothing Then dc.EndEdit()
            Dim r As DialogResult = DialogResult.Yes
            If Not bNoDomanda Then r = App.MsgBoxInfoYesNoCancel_DefYes(App.Tr(Me, 0, "Salvare le modifiche apportate?"))
            If r = DialogResult.Yes AndAlso Not RigheComplete(dc) Then Return DialogResult.Cancel
            Return r
        End Function

        ''' <summary>False (and the error shown) when a row to be saved leaves empty a column set as
        ''' required (NTSSetRichiesto) or as not to be left empty.</summary>
        Private Function RigheComplete(ByVal dc As BindingSource) As Boolean
            Dim dv As DataView = If(dc Is Nothing, Nothing, TryCast(dc.List, DataView))
            If dv Is Nothing Then Return True
            For Each dr As DataRow In dv.Table.Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
                For Each c As DevExpress.XtraGrid.Columns.GridColumn In Columns
                    Dim nc As NTSGridColumn = TryCast(c, NTSGridColumn)
                    If nc Is Nothing OrElse Not (nc.bRichiesto OrElse Not nc.bVuotoOk) OrElse Not dv.Table.Columns.Contains(nc.FieldName) Then Continue For
                    If IsDBNull(dr(nc.FieldName)) OrElse CStr(dr(nc.FieldName)).Trim() = "" Then
                        App.MsgBoxErr(App.Tr(Me, 0, "Il campo |" & nc.strTitolo & "| deve essere compilato."))
                        Return False
                    End If
                Next
            Next
            Return True
        End Function

        ''' <summary>Deletes the current row of dc (asking first when bChiedi); True when deleted.</summary>
        Public Function NTSDeleteRigaCorrente(ByVal dc As BindingSource, Optional ByVal bChiedi As Boolean = True, Optional ByVal oFiller As Object = Nothing) As Boolean
            If Not NTSAllowDelete OrElse dc Is Nothing OrElse dc.Current Is Nothing Then Return False
            If bChiedi AndAlso App.MsgBoxInfoYesNo_DefNo(App.Tr(Me, 0, "Cancellare la riga corrente?")) <> DialogResult.Yes Then Return False
            CloseEditor()
            dc.RemoveCurrent()
            Return True
        End Function

        ''' <summary>Before restoring the current row: asks first when bChiedi and ends the grid's
        ''' edit; True when the row is to be restored.</summary>
        Public Function NTSRipristinaRigaCorrenteBefore(ByVal dc As BindingSource, ByVal bChiedi As Boolean) As Boolean
            If bChiedi AndAlso App.MsgBoxInfoYesNo_DefNo(App.Tr(Me, 0, "Ripristinare i dati della riga corrente?")) <> DialogResult.Yes Then Return False
            CancelUpdateCurrentRow()
            Return True
        End Function

        ''' <summary>After restoring: the grid shows the rows again.</summary>
        Public Sub NTSRipristinaRigaCorrenteAfter()
            RefreshData()
        End Sub
    End Class
End Module
