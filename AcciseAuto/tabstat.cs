/*
 * Maps the tabstat table for Entity Framework, keyed by the three-character tb_codstat alone, with
 * no logic.
 */
namespace AcciseAuto
{
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    
    [Table("tabstat")]
    public class tabstat
    {
        /// <summary>
        /// The database computes this 8-byte timestamp; Entity Framework reloads it after saves and
        /// never writes it.
        /// </summary>
        [DatabaseGenerated(DatabaseGeneratedOption.Computed)]
        [MaxLength(8)]
        [Column(TypeName = "timestamp")]
        public byte[] ts { get; set; }
    
        [Key]
        [StringLength(3)]
        public string tb_codstat { get; set; }
    
        [StringLength(20)]
        public string tb_desstat { get; set; }

        [StringLength(3)]
        public string tb_siglacee { get; set; }

        public short tb_cod770 { get; set; }

        public short tb_codvstat { get; set; }

        /// <summary>
        /// tb_ue and tb_soppresso are the only required strings here; the other strings accept
        /// null.
        /// </summary>
        [Required]
        [StringLength(1)]
        public string tb_ue { get; set; }

        [StringLength(3)]
        public string tb_siglaiso { get; set; }

        [StringLength(4)]
        public string tb_codpercf { get; set; }

        [StringLength(3)]
        public string tb_codnaz { get; set; }

        [Required]
        [StringLength(1)]
        public string tb_soppresso { get; set; }

        /// <summary>
        /// Both dates are nullable, so either may be absent.
        /// </summary>
        public System.DateTime? tb_datini { get; set; }

        public System.DateTime? tb_datfin { get; set; }
    }
}
