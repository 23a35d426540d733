' Stand-in for the host program's start (see README): opens the database, creates oApp and
' oMenu, loads the customisation assemblies and opens the child form named on the command line.
' Usage: SytaVanHost.exe [FRMxxxx [parameter]] [/ditta:CODE] (FRM15ARTI's parameter: the article
' code); the company is also read from the setting SYTAVAN_DITTA (default PROVA), the database file
' from SYTAVAN_DB (see HostDb). With no form named, the forms found are listed to pick one.
Public Module HostStart
    <STAThread()>
    Public Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        Dim strForm As String = "", strParam As String = ""
        Dim strDitta As String = Environment.GetEnvironmentVariable("SYTAVAN_DITTA")
        If String.IsNullOrEmpty(strDitta) Then strDitta = "PROVA"
        For Each a As String In args
            If a.StartsWith("/ditta:", StringComparison.OrdinalIgnoreCase) Then
                strDitta = a.Substring(7)
            ElseIf strForm = "" Then
                strForm = a
            Else
                strParam = a
            End If
        Next

        Dim oApp As New CLE__APP
        oApp.Ditta = strDitta
        oApp.Interattivo = True
        Try
            HostDb.Apri()
        Catch ex As Exception
            oApp.MsgBoxErr("Database " & HostDb.FileDb & ": " & ex.Message)
            Return
        End Try
        Dim oMenu As New CLE__MENU(oApp)
        HostLoader.CaricaAssembly()

        If strForm = "" Then strForm = ScegliForm()
        If strForm = "" Then Return
        Dim frm As Form = ApriForm(oMenu, strForm, strParam)
        If frm IsNot Nothing Then Application.Run(frm)
    End Sub

    ''' <summary>Creates the child form strForm (or its customisation), calls its Init(oMenu, oParam,
    ''' ditta); the form, or Nothing when it did not start (the reason is shown).</summary>
    Public Function ApriForm(ByVal oMenu As CLE__MENU, ByVal strForm As String, Optional ByVal strParam As String = "") As Form
        Dim frm As Object
        Try
            ' a program name (BNxxxx, BSxxxx) opens its form FRMxxxx
            Dim strClasse As String = strForm
            If strForm.StartsWith("BN", StringComparison.OrdinalIgnoreCase) OrElse strForm.StartsWith("BS", StringComparison.OrdinalIgnoreCase) Then strClasse = "FRM" & strForm.Substring(2)
            frm = HostLoader.CreaOggetto(strClasse)
            ' started from the menu a child has no caller's parameters (oCallParams Nothing)
            Dim oPar As CLE__CLDP = Nothing
            If strParam <> "" Then oPar = New CLE__CLDP With {.strParam = strParam}
            If Not CBool(frm.Init(oMenu, oPar, oMenu.App.Ditta)) Then Return Nothing
            ' FRM15ARTI's caller, the host's article form, gives it the article entity and the code (strParam)
            If frm.GetType.GetField("strICSCodart") IsNot Nothing Then
                If Not oMenu.ValCodiceDb(strParam, oMenu.App.Ditta, "ARTICO", "S") Then Throw New Exception(oMenu.App.Tr(Nothing, 0, "Articolo |'" & strParam & "'| inesistente"))
                Dim oCle As Object = Nothing, strErr As String = ""
                If Not CLN__STD.NTSIstanziaDll(oMenu.App.ServerDir, oMenu.App.NetDir, "BNMGARTI", "BEMGARTI", oCle, strErr) Then Throw New Exception(strErr)
                CType(oCle, CLEMGARTI).Init(oMenu.App, Nothing, oMenu.oCleComm, "", False, "", "")
                frm.InitEntity(oCle)
                frm.strICSCodart = strParam
            End If
        Catch ex As Exception
            If TypeOf ex Is Reflection.TargetInvocationException AndAlso ex.InnerException IsNot Nothing Then ex = ex.InnerException
            oMenu.App.MsgBoxErr(strForm & ": " & ex.Message)
            Return Nothing
        End Try
        Return CType(frm, Form)
    End Function

    ''' <summary>Lists the child forms found; the one picked, "" when none.</summary>
    Private Function ScegliForm() As String
        Dim l As List(Of String) = HostLoader.ElencoForm()
        Using f As New Form, lst As New ListBox, btn As New Button
            f.Text = "SytaVan - scegliere il programma"
            f.Size = New Size(320, 480)
            lst.Dock = DockStyle.Fill
            lst.Items.AddRange(l.ToArray())
            btn.Text = "Apri"
            btn.Dock = DockStyle.Bottom
            btn.DialogResult = DialogResult.OK
            f.Controls.Add(lst)
            f.Controls.Add(btn)
            f.AcceptButton = btn
            AddHandler lst.DoubleClick, Sub() f.DialogResult = DialogResult.OK
            If f.ShowDialog() = DialogResult.OK AndAlso lst.SelectedItem IsNot Nothing Then Return CStr(lst.SelectedItem)
        End Using
        Return ""
    End Function
End Module
