/*
 * Maps one excise movement row of the company database for Entity Framework 6. Each property binds
 * to the column of the same name. The five [Key] properties form a composite key, and their Column
 * Order gives the order of key values for lookups such as Find. AZIENDADB exposes these rows as
 * dsMOVHHDAA.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace AcciseAuto.ModelDB
{
    /// <summary>
    /// Movement record of the excise file. The key is the register identification (type, office,
    /// protocol year and number) and the record's progressive number in it. mm_nomefile is "XXXX"
    /// until the row has been sent in a file, then the file name.
    /// </summary>
    [Table("MOVHHDAA")]
    public class MOVHHDAA
    {
        [Key]
        [Column(Order = 0)]
        public string mm_tiporegistro { get; set; }

        [Key]
        [Column(Order = 1)]
        public string mm_codiceufficio { get; set; }

        /// <summary>
        /// Marked as not generated, so EF inserts the year the code sets instead of expecting the
        /// database to supply one; mm_progressivorecord below follows the same rule.
        /// </summary>
        [Key]
        [Column(Order = 2)]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        public int mm_annoprotocollo { get; set; }

        [Key]
        [Column(Order = 3)]
        public string mm_numeroprotocollo { get; set; }

        [Key]
        [Column(Order = 4)]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        public int mm_progressivorecord { get; set; }

        /// <summary>
        /// Not part of the key, so changing it from the placeholder to the file name updates the
        /// existing row rather than adding a new one.
        /// </summary>
        public string mm_nomefile { get; set; }
        /// <summary>
        /// A non-nullable DateTime: a NULL in this column makes EF fail when it loads the row,
        /// while mm_dataemissione below may be NULL.
        /// </summary>
        public DateTime mm_dataspedizione { get; set; }
        public string mm_tiporecord { get; set; }
        public string mm_tiporichiesta { get; set; }
        public string mm_tipomovimentazione { get; set; }
        public string mm_prodotto_cpa { get; set; }
        public string mm_prodotto_nc { get; set; }
        public string mm_prodotto_taric { get; set; }
        public string mm_prodotto_cadd { get; set; }
        public decimal mm_qta_lt_anidri { get; set; }
        public decimal mm_qta_lt_idrati { get; set; }
        public decimal mm_ettogrado { get; set; }
        public decimal mm_gradoalcolico { get; set; }
        public string mm_tipostoccaggio { get; set; }
        public decimal mm_volumeconfezioni { get; set; }
        public int mm_numeroconfezioni { get; set; }
        public string mm_tipodocumento { get; set; }
        public string mm_hhnumdaa { get; set; }
        public DateTime? mm_dataemissione { get; set; }
        public string mm_numerodas { get; set; }
        public string mm_siglacee { get; set; }
        public string mm_accisaintestatario { get; set; }
        public int mm_causalemovimentazione { get; set; }
        public string mm_posizionefiscale { get; set; }
        public decimal mm_accisaerariale { get; set; }
        public string mm_note { get; set; }
        public int mm_numprogressivodaa { get; set; }
        public string mm_numlocaledaa { get; set; }
        public int mm_progressivodettaglidaa { get; set; }
    }
}
