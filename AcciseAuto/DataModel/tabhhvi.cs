/*
 * Maps each row of table tabhhvi to an Entity Framework entity whose identity is the three-part
 * key codditt, tb_codhhvi and tb_codmaga, alongside a store-computed timestamp.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace AcciseAuto.DataModel
{
    [Table("tabhhvi")]
    public class tabhhvi
    {
        /// <summary>
        /// The database sets ts on insert and update, so EF reads it back rather than sending it.
        /// </summary>
        [Column(TypeName= "timestamp")]
        [DatabaseGenerated(DatabaseGeneratedOption.Computed)]
        [MaxLength(8)]
        public byte[] ts { get; set; }

        [StringLength(12)]
        [Key]
        [Column(Order = 0)]
        public string codditt { get; set; }

        /// <summary>
        /// With None, the caller must set this key part before insert.
        /// </summary>
        [Column(Order = 1)]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        [Key]
        public Int16 tb_codhhvi { get; set; }

        [StringLength(30)]
        public string tb_deshhvi { get; set; }

        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        [Column(Order = 2)]
        [Key]
        public Int16 tb_codmaga { get; set; }

        public Int16 tb_codrmaf { get; set; }
        public double tb_carper { get; set; }
        public double tb_scarper { get; set; }
        public double tb_carprog { get; set; }
        public double tb_scarprog { get; set; }
        [StringLength(100)]
        public string tb_descr2 { get; set; }
        [StringLength(20)]
        public string tb_codesteso { get; set; }
        /// <summary>
        /// Required with length 1 makes this a mandatory single-character column.
        /// </summary>
        [StringLength(1)]
        [Required]
        public string tb_obsoleto { get; set; }
    }
}
