' Extends the base form so it also edits five more fields of the tabcaum table: three combo boxes
' that store one-letter movement codes and two check boxes that store "S" or "N". InitControls
' enlarges the form and sets up the new controls, CaricaCombo fills each combo with its
' code/description list, and Bindcontrols links every control to its column. Each override calls
' the base version first, so the new setup is added on top of the base form's own. Exceptions in
' the first two methods are caught and passed to CLN__STD.GestError instead of being thrown on.
Partial Class FROMGCAUM

    Public Overrides Sub InitControls()
        MyBase.InitControls()
        ' Passing False here and True after the Try block makes the second call run even when a
        ' step inside the block throws and is caught.
        InitControlsBeginEndInit(Me, False)
        Try
            ' The form grows by 75 in height and 50 in width to make room for the new controls.
            ' fm15Gradi is then moved to a fixed top of 365 and made 15 narrower than pnCaum.
            Me.Height = Me.Height + 75
            Me.Width = Me.Width + 50
            fm15Gradi.Top = 365
            fm15Gradi.Width = pnCaum.Width - 15

            cbTb_hhstmcr.NTSSetParam("Registro MCR")
            cbTb_hhstfriz.NTSSetParam("Registro vini frizzanti")
            cbTb_hhstspum.NTSSetParam("Registro vini spumanti")
            ' Each check box saves "S" to its column when checked and "N" when unchecked.
            ckTb_hhstmaf.NTSSetParam(oMenu, "Stampa su registro MAF", "S", "N")
            ckTb_hhstvinif.NTSSetParam(oMenu, "Stampa su registro vinificazione", "S", "N")
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        InitControlsBeginEndInit(Me, True)
    End Sub

    Public Overrides Sub CaricaCombo()
        MyBase.CaricaCombo()
        Dim dttHhstfriz As DataTable
        Dim dttHhstmcr As DataTable
        Dim dttHhstspum As DataTable
        Try
            ' Each list is a two-column table. "cod" is the letter saved to the database and "val"
            ' is the text the user sees. AcceptChanges leaves the table with no pending row
            ' changes.
            dttHhstfriz = New DataTable()
            dttHhstmcr = New DataTable()
            dttHhstspum = New DataTable()

            With dttHhstfriz
                .Columns.Add("cod", GetType(String))
                .Columns.Add("val", GetType(String))
                .Rows.Add(New Object() {"N", "Non movimenta"})
                .Rows.Add(New Object() {"C", "Costituzione cuvee"})
                .Rows.Add(New Object() {"P", "Impiegato per cuvee"})
                .Rows.Add(New Object() {"F", "Sfecciatura"})
                .Rows.Add(New Object() {"I", "Imbottigliamento"})
                .Rows.Add(New Object() {"S", "Perdite imbottigliamento"})
                .Rows.Add(New Object() {"T", "Passaggio al reg. comm."})
                .Rows.Add(New Object() {"D", "Idoneità DOC scarico"})
                .Rows.Add(New Object() {"B", "Idoneità DOC carico"})
                .AcceptChanges()
            End With
            With cbTb_hhstfriz
                .DataSource = dttHhstfriz
                .ValueMember = "cod"
                .DisplayMember = "val"
            End With

            ' This list has five codes, while the frizzanti and spumanti lists each hold the same
            ' nine codes and texts in separate tables. "N" comes first in all three lists.
            With dttHhstmcr
                .Columns.Add("cod", GetType(String))
                .Columns.Add("val", GetType(String))
                .Rows.Add(New Object() {"N", "Non movimenta"})
                .Rows.Add(New Object() {"C", "Prod. dolcificato ottenuto"})
                .Rows.Add(New Object() {"P", "Prod. da dolcificare"})
                .Rows.Add(New Object() {"F", "Prod. dolcificante agg."})
                .Rows.Add(New Object() {"S", "Perdite di lavorazione"})
                .AcceptChanges()
            End With
            With cbTb_hhstmcr
                .DataSource = dttHhstmcr
                .ValueMember = "cod"
                .DisplayMember = "val"
            End With

            With dttHhstspum
                .Columns.Add("cod", GetType(String))
                .Columns.Add("val", GetType(String))
                .Rows.Add(New Object() {"N", "Non movimenta"})
                .Rows.Add(New Object() {"C", "Costituzione cuvee"})
                .Rows.Add(New Object() {"P", "Impiegato per cuvee"})
                .Rows.Add(New Object() {"F", "Sfecciatura"})
                .Rows.Add(New Object() {"I", "Imbottigliamento"})
                .Rows.Add(New Object() {"S", "Perdite imbottigliamento"})
                .Rows.Add(New Object() {"T", "Passaggio al reg. comm."})
                .Rows.Add(New Object() {"D", "Idoneità DOC scarico"})
                .Rows.Add(New Object() {"B", "Idoneità DOC carico"})
                .AcceptChanges()
            End With
            With cbTb_hhstspum
                .DataSource = dttHhstspum
                .ValueMember = "cod"
                .DisplayMember = "val"
            End With
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overrides Sub Bindcontrols()
        MyBase.Bindcontrols()
        ' The old bindings are cleared first and the columns assigned next. The single call at the
        ' end then binds all the form's controls to dcCaum again.
        NTSFormClearDataBinding(Me)

        cbTb_hhstfriz.NTSDbField = "tabcaum.tb_hhstfriz"
        cbTb_hhstmcr.NTSDbField = "tabcaum.tb_hhstmcr"
        cbTb_hhstspum.NTSDbField = "tabcaum.tb_hhstspum"
        ' The check boxes take their column through NTSText instead of taking it on the control
        ' itself, as the combo boxes do.
        ckTb_hhstmaf.NTSText.NTSDbField = "tabcaum.tb_hhstmaf"
        ckTb_hhstvinif.NTSText.NTSDbField = "tabcaum.tb_hhstvinif"

        NTSFormAddDataBinding(dcCaum, Me)
    End Sub

End Class
