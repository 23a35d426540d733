Imports SytaVan
Imports Xunit

''' <summary>Members' master with vineyards (CLE15ANCO / CLD15ANCO, FRM15ANST).</summary>
Public Class ANCOTests
    ''' <summary>
    ''' Seeds member 101 "Rossi Mario", grapes UVA1 (yield 120) and UVA2 (yield 80), and
    ''' municipality 005005 Asti. It then creates CLE15ANCO through NTSIstanziaDll and initialises
    ''' it on TABHHSOCI. ANCOFormTests reuses it.
    ''' </summary>
    Friend Shared Function Anco(ByVal oCld As CLD__BASE, ByVal oApp As CLE__APP) As CLE15ANCO
        oCld.Execute("INSERT INTO anagra (codditt, an_conto, an_descr1, an_indir, an_citta, an_tipo, an_tpsogiva, an_omocodice) VALUES ('PROVA', 101, 'Rossi Mario', 'Via Roma 1', 'Asti', 'F', 'N', 'N')")
        oCld.Execute("INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhresa) VALUES ('PROVA', 'UVA1', 'Barbera', 120); INSERT INTO artico (codditt, ar_codart, ar_descr, ar_hhresa) VALUES ('PROVA', 'UVA2', 'Nebbiolo', 80)")
        oCld.Execute("INSERT INTO comuni (co_codistat, co_denom) VALUES ('005005', 'Asti')")
        Dim o As Object = Nothing, strErr As String = ""
        ' strErr becomes the assertion message when the instance cannot be created.
        Assert.True(NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15ANCO", "BE15ANCO", o, strErr), strErr)
        Dim oCle As CLE15ANCO = CType(o, CLE15ANCO)
        Assert.True(oCle.Init(oApp, Nothing, Nothing, "TABHHSOCI", False, "", ""))
        Return oCle
    End Function

    <Fact>
    Public Sub MemberWithVineyardsOpenedEditedSaved()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Dim oCle As CLE15ANCO = Anco(oCld, oApp)
        Dim lMsg As New List(Of String)
        ' Collects every RemoteEvent message so the checks below can look for the entity's
        ' refusals.
        AddHandler oCle.RemoteEvent, Sub(s As Object, ByRef e As NTSEventArgs) lMsg.Add(e.Message)
        oCle.iConto = 101
        Dim ds As DataSet = Nothing
        Assert.True(oCle.Apri("PROVA", ds))                      ' a member without record gets one
        Assert.Equal("Rossi Mario", ds.Tables("TABHHSOCI").Rows(0)!xx_descr1)
        ds.Tables("TABHHSOCI").Rows(0)!an_cciaa = "AT-123"

        Dim dtt As DataTable = ds.Tables("TABHHVISO")
        Dim dtr As DataRow = dtt.NewRow
        dtt.Rows.Add(dtr)
        ' Setting the column alone triggers the check; no save call is needed.
        dtr!vs_codiceuva = "nessuna"                            ' unknown grape: refused
        Assert.Contains("Codice articolo inesistente", lMsg)
        ' The lower-case code is accepted. The description and a progressive number of 1 are then
        ' filled in.
        dtr!vs_codiceuva = "uva1"
        Assert.Equal("Barbera", dtr!xx_desuva)
        Assert.Equal(1, CInt(dtr!vs_progr))
        dtr!vs_istat = "005005"
        Assert.Equal("Asti", dtr!vs_comune)
        dtr!vs_supvitata = 5000                                  ' more than the total surface: refused
        Assert.Contains("La superficie vitata non può essere maggiore della superficie totale.", lMsg)
        ' A refused surface is set back to 0.
        Assert.Equal(0, CInt(dtr!vs_supvitata))
        dtr!vs_suptotale = 6000
        dtr!vs_supvitata = 5000
        dtr!vs_supdoc = 5000
        Assert.Equal(60D, CDec(dtr!vs_qlidoc))                   ' 120 q/ha x 5000 m2 / 10000
        dtr!vs_produttivo = "S"
        ' Marking the vineyard productive puts its DOC surface, 5000, into the TABUVA row for its
        ' grape.
        Assert.Equal(5000, CInt(ds.Tables("TABUVA").Rows(0)!tb_supdoc))

        Assert.True(oCle.Salva(False))
        ' The member record created on opening is saved with the new chamber-of-commerce code.
        Assert.Equal("AT-123", oCld.OpenRecordset("SELECT an_cciaa FROM tabhhsoci WHERE an_conto = 101").Rows(0)(0))
        ds = Nothing
        Assert.True(oCle.Apri("PROVA", ds))
        Assert.Equal(1, ds.Tables("TABHHVISO").Rows.Count)
        Assert.Equal("UVA1", ds.Tables("TABUVA").Rows(0)!tb_coduva)
        ' On reopening, the vineyard, the grape summary and the computed 60 are all read back from
        ' the database.
        Assert.Equal(60D, CDec(ds.Tables("TABHHVISO").Rows(0)!vs_qlidoc))
    End Sub

    <Fact>
    Public Sub DocKilogramsSavedAsNumbersOnTheItalianMachine()
        Dim ci As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Under it-IT the decimal separator is a comma. The culture is put back in Finally so
        ' other tests are unaffected.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        Try
            Dim oCld As CLD__BASE = NuovoDb()
            Dim oCle As CLE15ANCO = Anco(oCld, New CLE__APP With {.Ditta = "PROVA"})
            oCle.iConto = 101
            Dim ds As DataSet = Nothing
            Assert.True(oCle.Apri("PROVA", ds))
            ' At yield 120: 120 × 5200 / 10000 = 62.4 and 120 × 900 / 10000 = 10.8.
            For Each nSup As Integer In {5200, 900}                 ' 120 q/ha: 62,4 and 10,8 kg
                Dim dtr As DataRow = ds.Tables("TABHHVISO").NewRow
                ds.Tables("TABHHVISO").Rows.Add(dtr)
                dtr!vs_codiceuva = "UVA1" : dtr!vs_suptotale = nSup : dtr!vs_supvitata = nSup : dtr!vs_supdoc = nSup : dtr!vs_produttivo = "S"
            Next
            Assert.True(oCle.Salva(False))
            Dim o As Object = Nothing, strErr As String = ""
            Assert.True(NTSIstanziaDll("", "", "BN15CONF", "BD15CONF", o, strErr), strErr)
            Dim oConf As CLD15CONF = CType(o, CLD15CONF)
            oConf.Init(New CLE__APP With {.Ditta = "PROVA"})
            ' 62.4 + 10.8 = 73.2 is the quantity read back for member 101 and UVA1.
            Assert.Equal(73.2D, oConf.QtaDisponibile("PROVA", 101, "UVA1", True, 0))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ci
        End Try
    End Sub

    <Fact>
    Public Sub LookupsOfThePrintDialog()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        Dim oCle As CLE15ANCO = Anco(oCld, oApp)
        ' strDittaCorrente is set here for the lookups below.
        oCle.strDittaCorrente = "PROVA"
        Dim lMsg As New List(Of String)
        AddHandler oCle.RemoteEvent, Sub(s As Object, ByRef e As NTSEventArgs) lMsg.Add(e.Message)
        Dim n As Integer = 101
        Assert.Equal("Rossi Mario", oCle.ValConferente(n))
        ' 999999999 is the special value covered by the comment on the next line.
        n = 999999999
        Assert.Equal("", oCle.ValConferente(n))                  ' "to the last member": no lookup
        n = 555
        Assert.Equal("", oCle.ValConferente(n))
        ' ValConferente takes the code ByRef. An unknown code is set to 0 and reported as missing.
        Assert.Equal(0, n)
        Assert.Contains("Codice conferente inesistente", lMsg)
        Assert.Equal("Nebbiolo", oCle.ValCoduva("UVA2"))
        Assert.Equal("", oCle.ValCoduva("XX"))
        Assert.Contains("Codice articolo inesistente", lMsg)
    End Sub
End Class

Public Class ANCOFormTests
    <Fact>
    Public Sub AncoFormOpensMemberAndSaves()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        ANCOTests.Anco(oCld, oApp)
        ' frm is typed Object, so its controls and methods are reached by late binding.
        Dim frm As Object = HostStart.ApriForm(New CLE__MENU(oApp), "FRM15ANCO")
        CType(frm, Form).Show()
        frm.edAn_conto.Text = "555"
        ' Opening a member that does not exist returns False and leaves an ERR message.
        Assert.False(frm.ApriConferente())                       ' no such member
        Assert.Equal("ERR: Codice conferente inesistente", oApp.Messaggi.Last)
        frm.edAn_conto.Text = "101"
        Assert.True(frm.ApriConferente())
        Assert.Equal("Rossi Mario", frm.edXx_descr1.Text)
        Assert.Equal("", frm.lbXx_codiva.Text)                    ' VAT code 0: no description
        For Each p As DevExpress.XtraTab.XtraTabPage In frm.tsSoci.TabPages   ' the user goes through every page and box
            frm.tsSoci.SelectedTabPage = p : Application.DoEvents()
        Next
        CType(frm, Form).ValidateChildren()                      ' the new member's codes left as they are
        ' Each box is written through its bindings as leaving it would do. The fiscal code is
        ' later stored in upper case as RSSMRA80, and "02/03/1980" is read day first as 2 March
        ' 1980.
        For Each v As String() In {({"edAn_cciaa", "AT-123"}), ({"edAn_codfistitolare1", "rssmra80"}), ({"edAn_datnasc", "02/03/1980"})}
            Dim c As Control = CType(frm, Form).Controls.Find(v(0), True)(0)
            c.Text = v(1)
            For Each b As Binding In c.DataBindings : b.WriteValue() : Next   ' as leaving the box does
        Next
        ' Skip(1) leaves out the "Codice conferente inesistente" message from the first open.
        Assert.Equal({"INFO: Codice fiscale non corretto"}, oApp.Messaggi.Skip(1))   ' too short
        ' VAT code 22 is added after the member was opened. The label lookup happens on each
        ' write, so it is found.
        oCld.Execute("INSERT INTO tabciva (codditt, tb_codciva, tb_aliq, tb_desciva) VALUES ('PROVA', 22, 22, 'Iva 22%')")
        For Each v As String In {"22", "0"}
            frm.edAn_codiva.Text = v : frm.edAn_codiva.DataBindings(0).WriteValue()
            Assert.Equal(If(v = "22", "Iva 22%", ""), frm.lbXx_codiva.Text)
        Next
        frm.cbAn_codselez.SelectedIndex = 1                      ' SOSP
        ' ValidaLastControl commits the value of the last control touched, here the selection
        ' combo.
        frm.ValidaLastControl()
        Dim dtr As DataRow = frm.dsAnco.Tables("TABHHVISO").NewRow
        frm.dsAnco.Tables("TABHHVISO").Rows.Add(dtr)
        dtr!vs_codiceuva = "UVA2"
        Assert.True(frm.Salva(False))
        Dim dtt As DataTable = oCld.OpenRecordset("SELECT an_cciaa, an_codselez, an_codfistitolare1, an_codiva FROM tabhhsoci WHERE an_conto = 101")
        ' The VAT code stays 0 after the two writes.
        Assert.Equal("AT-123|SOSP|RSSMRA80|0", String.Join("|", dtt.Rows(0).ItemArray))
        Assert.Equal(New Date(1980, 3, 2), CDate(oCld.OpenRecordset("SELECT an_datnasc FROM tabhhsoci").Rows(0)(0)))
        Assert.Equal("UVA2", oCld.OpenRecordset("SELECT vs_codiceuva FROM tabhhviso WHERE vs_conto = 101").Rows(0)(0))
        CType(frm, Form).Close()
    End Sub

    <Fact>
    Public Sub AncoOpenedAndClosedAsksNothing()
        Dim oCld As CLD__BASE = NuovoDb()
        Dim oApp As New CLE__APP With {.Ditta = "PROVA"}
        ANCOTests.Anco(oCld, oApp)
        Dim frm As Object = HostStart.ApriForm(New CLE__MENU(oApp), "FRM15ANCO")
        CType(frm, Form).Show()
        frm.edAn_conto.Text = "101"
        Assert.True(frm.ApriConferente())
        Application.DoEvents()
        ' Nothing has changed, so a save made as closing does succeeds without asking anything.
        Assert.True(frm.Salva(True))                             ' as closing does: nothing changed, nothing asked
        frm.edAn_cciaa.Focus()
        frm.edAn_cciaa.Text = "AT-1"
        ' A focused box edited only by assigning Text still ends up in the save.
        Assert.True(frm.Salva(False))
        CType(frm, Form).Close()                                 ' right after a save
        ' No message or question at all, including on the close that follows a save.
        Assert.Empty(oApp.Messaggi)
        Assert.Equal("AT-1", oCld.OpenRecordset("SELECT an_cciaa FROM tabhhsoci").Rows(0)(0))
    End Sub
End Class
