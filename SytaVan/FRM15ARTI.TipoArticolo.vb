' Sets which groups and fields of the article form are visible or editable after a choice in the
' article-type combo, and blanks whatever is no longer usable. Two values, "U" and "C", each show
' one panel, hide the other two, and reset every related field to its empty value. Any other value
' shows fm15Gradi1 and enables each field from one character of a per-type flag string on
' oCleArti, cast to CLFMGARTI. A control is enabled only when its character is "S". Afterwards,
' every control left disabled is reset, so disabled fields never keep data.
Imports BEMGARTI
Imports BFMGARTI
Imports BNMGARTI
Imports BDMGARTI

Imports BasicInternational
Imports SytaVan.NTSCore
Partial Class FRM15ARTI
    Inherits FRM__CHIL

    ''' <summary>
    ''' Runs on every selection change in cbAr_hhtipoart. Each branch makes exactly one of
    ''' fm15Gradi1/2/3 visible.
    ''' </summary>
    Private Sub cbAr_hhtipoart_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbAr_hhtipoart.SelectedIndexChanged
        'Gestione Visibilità e Attributi Controlli
        '            inseriti if per controllo visibilità per ogni controllo in modo da gestire l'abilitazione per quelli nella fascia superiore della
        '            maschera e non tutti sullo stesso form
        If Me.cbAr_hhtipoart.SelectedValue = "U" Then
            'AREA SPECIALE TECH
            Me.fm15Gradi2.Visible = True
            ' This branch changes no Enabled property. Controls keep whatever enabled state the
            ' last normal-type pass gave them, and only their values are reset.
            Me.fm15Gradi1.Visible = False
            Me.fm15Gradi3.Visible = False
            Me.cbAr_hhtipovino.SelectedValue = "N"
            Me.cbAr_hhvalorizz.SelectedValue = "N"
            Me.ckAr_hhstampadaa.Checked = False
            Me.ckAr_hhstarimb.Checked = False
            Me.ckAr_hhstarmaf.Checked = False
            Me.ckAr_hhstarmcr.Checked = False
            Me.ckAr_hhvuoto.Checked = False
            ' Text fields get "", code fields get "0", and quantity-like fields get a formatted
            ' zero. The "C" branch below uses the same defaults and keeps them in step.
            Me.edAr_hhnaturaspu.Text = ""
            Me.edAr_hhmetodospu.Text = ""
            ' Formats zero with the application's quantity format, so the cleared value looks like
            ' any other quantity in the form. edAr_hhgradalc and edAr_hhgradalcpot are reset only
            ' in the "U" and "C" branches. The normal branch never touches them.
            Me.edAr_hhgradalc.Text = 0D.ToString(oApp.FormatQta)
            Me.edAr_hhannata.Text = "0"
            Me.edAr_hhcodviti.Text = "0"
            Me.edAr_hhcodconf.Text = ""
            Me.edAr_hhlitri.Text = 0D.ToString(oApp.FormatQta)
            Me.edAr_hhgradalcpot.Text = 0D.ToString(oApp.FormatQta)
            Me.edAr_hhcodcols.Text = "0"
            Me.edAr_hhcoddenom.Text = "0"
            Me.edAr_hhcodregione.Text = "0"


        ElseIf Me.cbAr_hhtipoart.SelectedValue = "C" Then
            'AREA SPECIALE SURGELATI
            Me.fm15Gradi2.Visible = False
            ' Same resets as the "U" branch. Only the visible panel differs. edAr_hhcodcont is not
            ' reset here, unlike in the normal branch.
            Me.fm15Gradi1.Visible = False
            Me.fm15Gradi3.Visible = True
            Me.cbAr_hhtipovino.SelectedValue = "N"
            Me.cbAr_hhvalorizz.SelectedValue = "N"
            Me.ckAr_hhstampadaa.Checked = False
            Me.ckAr_hhstarimb.Checked = False
            Me.ckAr_hhstarmaf.Checked = False
            Me.ckAr_hhstarmcr.Checked = False
            Me.ckAr_hhvuoto.Checked = False
            Me.edAr_hhnaturaspu.Text = ""
            Me.edAr_hhmetodospu.Text = ""
            Me.edAr_hhgradalc.Text = 0D.ToString(oApp.FormatQta)
            Me.edAr_hhannata.Text = "0"
            Me.edAr_hhcodviti.Text = "0"
            Me.edAr_hhcodconf.Text = ""
            Me.edAr_hhlitri.Text = 0D.ToString(oApp.FormatQta)
            Me.edAr_hhgradalcpot.Text = 0D.ToString(oApp.FormatQta)
            Me.edAr_hhcodcols.Text = "0"
            Me.edAr_hhcoddenom.Text = "0"
            Me.edAr_hhcodregione.Text = "0"


        Else
            'AREA NORMALE
            Me.fm15Gradi2.Visible = False
            Me.fm15Gradi1.Visible = True
            Me.fm15Gradi3.Visible = False
            ' Like "[V]" is true only when the whole value is the single character V. These rules
            ' are therefore false for every other type unless the Select re-sets them. Example:
            ' type "V" with character 8 of PDB_FormHproAbilV equal to "S" enables edAr_hhcodconf.
            Me.edAr_hhcodconf.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[V]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(8, 1) = "S")
            Me.lbAr_hhcodconf.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[V]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(8, 1) = "S")
            Me.edAr_hhlitri.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[V]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(2, 1) = "S")
            Me.lbAr_hhlitri.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[V]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(2, 1) = "S")
            Me.lbAr_hhtipovino.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[V]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(14, 1) = "S")
            Me.cbAr_hhtipovino.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[V]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(14, 1) = "S")
            Me.lbAr_hhvalorizz.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[V]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(13, 1) = "S")
            Me.cbAr_hhvalorizz.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[V]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(13, 1) = "S")
            Me.ckAr_hhstampadaa.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[V]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(11, 1) = "S")

            ' These rules can be true only for type "S", using PDB_FormHproAbilS. Case "S" below
            ' does not touch these controls, so for "S" these values stand. For "V" and "F", the
            ' Select overrides them from their own strings.
            Me.edAr_hhcodcols.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[S]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(1, 1) = "S")
            Me.lbAr_hhcodcols.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[S]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(1, 1) = "S")
            Me.edAr_hhcoddenom.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[S]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(3, 1) = "S") '20120626 per tipo art
            Me.lbAr_hhcoddenom.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[S]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(3, 1) = "S")
            Me.edAr_hhcodregione.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[S]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(4, 1) = "S")
            Me.lbAr_hhcodregione.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[S]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(4, 1) = "S")
            Me.ckAr_hhstarimb.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[S]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(10, 1) = "S")
            Me.ckAr_hhstarmaf.Enabled = (Me.cbAr_hhtipoart.SelectedValue Like "[S]" AndAlso CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(12, 1) = "S")
            Me.ckAr_hhvuoto.Enabled = Me.cbAr_hhtipoart.SelectedValue Like "[A]"
            ' ckAr_hhstarmcr uses no flag string. It is enabled exactly when the type is "S", and
            ' it is not touched again below.
            Me.ckAr_hhstarmcr.Enabled = Me.cbAr_hhtipoart.SelectedValue Like "[S]"
            Me.edAr_hhcodcont.Enabled = Me.cbAr_hhtipoart.SelectedValue Like "[V]"
            Me.lbAr_hhcodcont.Enabled = Me.cbAr_hhtipoart.SelectedValue Like "[V]"

            ' Each case reads fixed positions from its own flag string, up to index 14. The string
            ' must therefore be at least 15 characters long, or Substring throws. The same
            ' position controls the same field in each string, for example 7 for annata and 0 for
            ' codviti.
            Select Case Me.cbAr_hhtipoart.SelectedValue
                Case "V"
                    Me.edAr_hhannata.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(7, 1) = "S"
                    Me.lbAr_hhannata.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(7, 1) = "S"
                    Me.edAr_hhcodviti.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(0, 1) = "S"
                    Me.lbAr_hhcodviti.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(0, 1) = "S"
                    Me.ckAr_hhvuoto.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(9, 1) = "S"
                    Me.edAr_hhcodcols.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(1, 1) = "S"
                    Me.lbAr_hhcodcols.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(1, 1) = "S"
                    Me.edAr_hhcoddenom.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(3, 1) = "S"
                    Me.lbAr_hhcoddenom.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(3, 1) = "S"
                    Me.edAr_hhcodregione.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(4, 1) = "S"
                    Me.lbAr_hhcodregione.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(4, 1) = "S"
                    Me.ckAr_hhstarimb.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(10, 1) = "S"
                    Me.ckAr_hhstarmaf.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Substring(12, 1) = "S"

                ' "F" has no Like rules above that could be true, so this case sets every
                ' flag-driven control from PDB_FormHproAbilF.
                Case "F"
                    Me.edAr_hhannata.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(7, 1) = "S"
                    Me.lbAr_hhannata.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(7, 1) = "S"
                    Me.edAr_hhcodviti.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(0, 1) = "S"
                    Me.lbAr_hhcodviti.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(0, 1) = "S"
                    Me.ckAr_hhvuoto.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(9, 1) = "S"
                    Me.edAr_hhcodconf.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(8, 1) = "S"
                    Me.lbAr_hhcodconf.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(8, 1) = "S"
                    Me.edAr_hhlitri.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(2, 1) = "S"
                    Me.lbAr_hhlitri.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(2, 1) = "S"
                    Me.lbAr_hhtipovino.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(14, 1) = "S"
                    Me.cbAr_hhtipovino.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(14, 1) = "S"
                    Me.lbAr_hhvalorizz.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(13, 1) = "S"
                    Me.cbAr_hhvalorizz.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(13, 1) = "S"
                    Me.ckAr_hhstampadaa.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(11, 1) = "S"
                    Me.edAr_hhcodcols.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(1, 1) = "S"
                    Me.lbAr_hhcodcols.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(1, 1) = "S"
                    Me.edAr_hhcoddenom.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(3, 1) = "S"
                    Me.lbAr_hhcoddenom.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(3, 1) = "S"
                    Me.edAr_hhcodregione.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(4, 1) = "S"
                    Me.lbAr_hhcodregione.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(4, 1) = "S"
                    Me.ckAr_hhstarimb.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(10, 1) = "S"
                    Me.ckAr_hhstarmaf.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Substring(12, 1) = "S"

                Case "S"
                    Me.edAr_hhannata.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(7, 1) = "S"
                    Me.lbAr_hhannata.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(7, 1) = "S"
                    Me.edAr_hhcodviti.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(0, 1) = "S"
                    Me.lbAr_hhcodviti.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(0, 1) = "S"
                    Me.ckAr_hhvuoto.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(9, 1) = "S"
                    Me.edAr_hhcodconf.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(8, 1) = "S"
                    Me.lbAr_hhcodconf.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(8, 1) = "S"
                    Me.edAr_hhlitri.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(2, 1) = "S"
                    Me.lbAr_hhlitri.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(2, 1) = "S"
                    Me.lbAr_hhtipovino.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(14, 1) = "S"
                    Me.cbAr_hhtipovino.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(14, 1) = "S"
                    Me.lbAr_hhvalorizz.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(13, 1) = "S"
                    Me.cbAr_hhvalorizz.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(13, 1) = "S"
                    Me.ckAr_hhstampadaa.Enabled = CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Substring(11, 1) = "S"
                ' Any other type, including "A", leaves annata and codviti disabled. The other
                ' flag-driven controls are already false from the Like rules above, so the
                ' clearing block below resets them all.
                Case Else
                    Me.edAr_hhannata.Enabled = False
                    Me.lbAr_hhannata.Enabled = False
                    Me.edAr_hhcodviti.Enabled = False
                    Me.lbAr_hhcodviti.Enabled = False
            End Select

            Me.edAr_hhmetodospu.Enabled = Me.cbAr_hhtipovino.SelectedValue = "S"
            Me.lbAr_hhmetodospu.Enabled = Me.cbAr_hhtipovino.SelectedValue = "S"
            Me.edAr_hhnaturaspu.Enabled = Me.cbAr_hhtipovino.SelectedValue = "S"
            Me.lbAr_hhnaturaspu.Enabled = Me.cbAr_hhtipovino.SelectedValue = "S"

            'cancello campi disabilitati
            If Not Me.cbAr_hhtipovino.Enabled Then Me.cbAr_hhtipovino.SelectedValue = "N"
            ' A disabled combo is forced to "N" and a disabled check box to unchecked. Fields the
            ' user cannot edit therefore never keep stale values.
            If Not Me.cbAr_hhvalorizz.Enabled Then Me.cbAr_hhvalorizz.SelectedValue = "N"

            ' Each check box is cleared only when the rules above left it disabled. Enabled check
            ' boxes keep their current state.
            If Not Me.ckAr_hhstampadaa.Enabled Then Me.ckAr_hhstampadaa.Checked = False
            If Not Me.ckAr_hhstarimb.Enabled Then Me.ckAr_hhstarimb.Checked = False
            If Not Me.ckAr_hhstarmaf.Enabled Then Me.ckAr_hhstarmaf.Checked = False
            If Not Me.ckAr_hhstarmcr.Enabled Then Me.ckAr_hhstarmcr.Checked = False
            If Not Me.ckAr_hhvuoto.Enabled Then Me.ckAr_hhvuoto.Checked = False

            If Not Me.edAr_hhnaturaspu.Enabled Then Me.edAr_hhnaturaspu.Text = ""
            If Not Me.edAr_hhmetodospu.Enabled Then Me.edAr_hhmetodospu.Text = ""

            ' Code and year fields reset to "0" rather than "". This matches the defaults used in
            ' the "U" and "C" branches.
            If Not Me.edAr_hhannata.Enabled Then Me.edAr_hhannata.Text = "0"
            If Not Me.edAr_hhcodviti.Enabled Then Me.edAr_hhcodviti.Text = "0"
            If Not Me.edAr_hhcodconf.Enabled Then Me.edAr_hhcodconf.Text = ""
            ' edAr_hhlitri uses the same formatted zero as the special branches, so its cleared
            ' text matches across all paths.
            If Not Me.edAr_hhlitri.Enabled Then Me.edAr_hhlitri.Text = 0D.ToString(oApp.FormatQta)
            If Not Me.edAr_hhcodcols.Enabled Then Me.edAr_hhcodcols.Text = "0"
            If Not Me.edAr_hhcoddenom.Enabled Then Me.edAr_hhcoddenom.Text = "0"
            If Not Me.edAr_hhcodregione.Enabled Then Me.edAr_hhcodregione.Text = "0"
            ' edAr_hhcodcont is reset only here, so it is cleared for every normal type except
            ' "V".
            If Not Me.edAr_hhcodcont.Enabled Then Me.edAr_hhcodcont.Text = "0"
        End If

    End Sub

End Class
