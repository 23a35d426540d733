using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace AcciseAuto.ModelDB
{
    /// <summary>
    /// Guarantee record of the excise file: the amounts of one day. ma_nomefile is "XXXX" until
    /// the row has been sent in a file, then the file name.
    /// </summary>
    [Table("MOVHHACC")]
    public class MOVHHACC
    {
        [Key]
        [Column(Order = 0)]
        public DateTime ma_datagaranzia { get; set; }

        [Key]
        [Column(Order = 1)]
        public string ma_tiporecord { get; set; }

        [Key]
        [Column(Order = 2)]
        public string ma_tiporichiesta { get; set; }

        public string ma_nomefile { get; set; }
        public decimal ma_impegnato { get; set; }
        public decimal ma_svincolato { get; set; }
        public decimal ma_accettato { get; set; }
        public decimal ma_scaduto { get; set; }
        public decimal ma_disponibile { get; set; }
        public string ma_note { get; set; }
    }
}
