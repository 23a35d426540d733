' Configures a cTabella for the Comuni table, keyed on the integer IdComune. The constructor sets
' the key and table name, runs the four parameter builders and then passes the connection to
' PreparaAdapter. Each builder override first lets the base class add its parameters and then
' appends the Comune, Provincia and Descrizione parameters this table needs.
Imports System.Data.SqlClient
Public Class cComuni
    Inherits cTabella

    Public Sub New(vCN As SqlConnection)
        ' The key field and the table name are set before the parameter builders that follow.
        Me.ChiavePrimaria.Add(New CampoTabella("IdComune", SqlDbType.Int))
        NomeTabella = "Comuni"
        ImpostaParametriSelect()
        ImpostaParametriInsert()
        ImpostaParametriUpdate()
        ImpostaParametriDelete()
        Me.PreparaAdapter(vCN)
    End Sub

    Protected Overrides Sub ValoriParametriSelect()
        ' The parameterless form passes True; the overload sets the same values, IdComune 0 and an
        ' empty Comune, whatever the flag is.
        Me.ValoriParametriSelect(True)
    End Sub

    Protected Overrides Sub ValoriParametriSelect(AncheZero As Boolean)
        ' @IdComune is not added by the select override here, so it must already exist in cmdSel
        ' from the base select builder.
        cmdSel.Parameters("@IdComune").Value = 0
        cmdSel.Parameters("@Comune").Value = ""

    End Sub

    Protected Overrides Sub ImpostaParametriSelect()
        MyBase.ImpostaParametriSelect()

        Dim Parametro As SqlParameter = New SqlParameter("@Comune", SqlDbType.NVarChar, 50)
        Parametro.Direction = ParameterDirection.Input
        parSel.Add(Parametro)
    End Sub

    Protected Overrides Sub ImpostaParametriUpdate()
        MyBase.ImpostaParametriUpdate()

        Dim Parametro As SqlParameter = New SqlParameter("@Comune", SqlDbType.NVarChar, 50)
        Parametro.Direction = ParameterDirection.Input
        ' SourceColumn binds each parameter to the DataRow column of the same name, so an adapter
        ' fills it from the row being updated.
        Parametro.SourceColumn = "Comune"
        parUpd.Add(Parametro)

        Parametro = New SqlParameter("@Provincia", SqlDbType.NVarChar, 50)
        Parametro.Direction = ParameterDirection.Input
        Parametro.SourceColumn = "Provincia"
        parUpd.Add(Parametro)

        Parametro = New SqlParameter("@Descrizione", SqlDbType.NVarChar, 100)
        Parametro.Direction = ParameterDirection.Input
        Parametro.SourceColumn = "Descrizione"
        parUpd.Add(Parametro)

    End Sub
    Protected Overrides Sub ImpostaParametriInsert()
        MyBase.ImpostaParametriInsert()

        ' The same three columns as the update, each bound to its DataRow column for inserted
        ' rows.
        Dim Parametro As SqlParameter = New SqlParameter("@Comune", SqlDbType.NVarChar, 50)
        Parametro.Direction = ParameterDirection.Input
        Parametro.SourceColumn = "Comune"
        parIns.Add(Parametro)

        Parametro = New SqlParameter("@Provincia", SqlDbType.NVarChar, 50)
        Parametro.Direction = ParameterDirection.Input
        Parametro.SourceColumn = "Provincia"
        parIns.Add(Parametro)

        Parametro = New SqlParameter("@Descrizione", SqlDbType.NVarChar, 100)
        Parametro.Direction = ParameterDirection.Input
        Parametro.SourceColumn = "Descrizione"
        parIns.Add(Parametro)

    End Sub
End Class
