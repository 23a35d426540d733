''' <summary>
''' The document options that CLFORGNNP reads from the document entity and that this copy of
''' CLFVEBOLL lacks: the articles of the three VAT rates and the article family (ar_famprod) of the
''' gift packs. Like the other options of CLFVEBOLL they are the company's BSVEBOLL/Opzioni
''' settings; unset they are empty.
''' </summary>
Partial Public Class CLFVEBOLL

    Public ReadOnly Property PDB_ArticoloIVA04() As String
        Get
            Return Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_ArticoloIVA04", "", " ", "")
        End Get
    End Property

    Public ReadOnly Property PDB_ArticoloIVA10() As String
        Get
            Return Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_ArticoloIVA10", "", " ", "")
        End Get
    End Property

    Public ReadOnly Property PDB_ArticoloIVA22() As String
        Get
            Return Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_ArticoloIVA22", "", " ", "")
        End Get
    End Property

    Public ReadOnly Property PDB_FamigliaConfezioni() As String
        Get
            Return Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_FamigliaConfezioni", "", " ", "")
        End Get
    End Property
End Class
