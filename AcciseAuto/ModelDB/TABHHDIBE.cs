/*
 * Maps the company's excise settings rows for Entity Framework 6, keyed by company code and record
 * number. AZIENDADB exposes them as dsTABHHDIBE, and Settings.Default carries the values used for
 * a company without record 1.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace AcciseAuto.ModelDB
{
    /// <summary>
    /// Excise general data of a company (record tb_coddibe 1): shipper, place of dispatch,
    /// guarantee, customs codes, the telematic user and the signing certificate.
    /// </summary>
    [Table("TABHHDIBE")]
    public class TABHHDIBE
    {
        /// <summary>
        /// StringLength(12) is checked by EF validation on SaveChanges, so a longer company code
        /// fails there before it reaches SQL Server; anagra.codditt has the same limit.
        /// </summary>
        [Key]
        [Column(Order = 0)]
        [StringLength(12)]
        public string codditt { get; set; }

        [Key]
        [Column(Order = 1)]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        public short tb_coddibe { get; set; }

        public string tb_codfiscpariva { get; set; }
        public string tb_codacc { get; set; }
        public string tb_speditoredenominazione { get; set; }
        public string tb_speditorelocalita { get; set; }
        public string tb_speditorecap { get; set; }
        public string tb_speditorenumerocivico { get; set; }
        public string tb_speditoreindirizzo { get; set; }
        public string tb_speditorecontogaranzia { get; set; }
        /// <summary>
        /// Nullable here while Settings.TipologiaGaranti is a plain int, so code that mixes the two
        /// needs a value to use when this one is null.
        /// </summary>
        public int? tb_tipologiagaranti { get; set; }
        public string tb_speditoretipologiagaranzia { get; set; }
        public string tb_luogospedlocalita { get; set; }
        public string tb_luogospedcap { get; set; }
        public string tb_luogospednumerocivico { get; set; }
        public string tb_luogospedindirizzo { get; set; }
        public string tb_luogospedaccisa { get; set; }
        public string tb_luogospeddenominazione { get; set; }
        /// <summary>
        /// A string here while Settings.ProgressivoSede is a short, so moving a value between them
        /// needs a conversion.
        /// </summary>
        public string tb_progressivosede { get; set; }
        public string tb_codiceua { get; set; }
        public string tb_utentetelematico { get; set; }
        public string tb_passwordkeystore { get; set; }
        public string tb_passwordtelematico { get; set; }
        public string tb_tipoimballaggio { get; set; }
        public string tb_filecertificato { get; set; }
        public string tb_cartelladestinazione { get; set; }
        public string tb_ufficiodoganale { get; set; }
        public string tb_sezionedoganale { get; set; }
    }
}
