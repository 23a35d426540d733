/*
 * Maps the tabvett table for Entity Framework with a two-part key of codditt and tb_codvett, with
 * no logic beyond property mapping.
 */
namespace AcciseAuto
{
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    
    [Table("tabvett")]
    public class tabvett
    {
        [DatabaseGenerated(DatabaseGeneratedOption.Computed)]
        [MaxLength(8)]
        [Column(TypeName = "timestamp")]
        public byte[] ts { get; set; }
    
        [Key]
        [Column(Order = 0)]
        [StringLength(12)]
        public string codditt { get; set; }

        /// <summary>
        /// Key order comes from Order 1, not from where the attributes sit. With None the
        /// application assigns this number, and a duplicate codditt and tb_codvett pair fails the
        /// insert.
        /// </summary>
        [Column(Order = 1)]
        [Key]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        public short tb_codvett { get; set; }

        [StringLength(40)]
        public string tb_desvett { get; set; }

        [StringLength(40)]
        public string tb_desvet2 { get; set; }

        [StringLength(20)]
        public string tb_ntelef { get; set; }

        [StringLength(20)]
        public string tb_nfax { get; set; }

        [StringLength(100)]
        public string tb_vettemail { get; set; }

        public int tb_codforn { get; set; }

        [StringLength(50)]
        public string tb_iscralb { get; set; }
    }
}
