' Shared helpers for form validation. CampoValido runs a validator delegate on a control, shows or
' clears the message through an ErrorProvider, and returns the result so callers can combine
' several checks. Two validators are supplied: one for non-blank text and one for a value not
' already present in a DataTable.
Imports System.Windows.Forms

Public NotInheritable Class cControllo

    Public Delegate Function CampoValidator(Campo As Control) As Boolean
    Public Delegate Function CampoTabellaValidator(Campo As Control, DT As DataTable) As Boolean

    Public Shared Function CampoValido(ByVal EP As ErrorProvider, ByVal Campo As Control, ByVal MessaggioErrore As String, validator As CampoValidator) As Boolean
        Dim CampoOK As Boolean = False
        If Not validator(Campo) Then
            ' Passing an empty message clears the error icon, so a field that passes after an
            ' earlier failure loses its warning.
            EP.SetError(Campo, MessaggioErrore)
            CampoOK = False
        Else
            EP.SetError(Campo, "")
            CampoOK = True
        End If
        Return CampoOK
    End Function

    Public Shared Function CampoValido(ByVal EP As ErrorProvider, ByVal Campo As Control, DT As DataTable, ByVal MessaggioErrore As String, validatorTabella As CampoTabellaValidator) As Boolean
        Dim CampoOK As Boolean = False
        If Not validatorTabella(Campo, DT) Then
            EP.SetError(Campo, MessaggioErrore)
            CampoOK = False
        Else
            EP.SetError(Campo, "")
            CampoOK = True
        End If
        Return CampoOK
    End Function
    Public Shared Function ContieneTestoValidator(ByVal Campo As Control) As Boolean
        ' Text made only of whitespace counts as empty.
        Return Campo.Text.Trim.Length > 0
    End Function

    Public Shared Function RecordNonEsisteValidator(ByVal Campo As Control, DT As DataTable) As Boolean
        ' Nome del Campo
        Dim Rows() As DataRow

        ' The column name is the control name minus its first three characters, so a control named
        ' txtComune is checked against column Comune; single quotes in the text are doubled for
        ' Select.
        Rows = DT.Select(Campo.Name.Substring(3) + "='" + Replace(Campo.Text, "'", "''") + "'")
        If Rows.Length > 0 Then
            Return False
        Else
            Return True
        End If

    End Function


End Class
