/*
 * Maps one row of the TESTHHDAA table for Entity Framework using data-annotation attributes, with
 * no logic. A six-part composite key identifies each row, and its order comes from Column(Order).
 * A database-computed row-version value is read back but never written. Required and StringLength
 * set nullability and the lengths that validation enforces on save.
 */
namespace AcciseAuto
{
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    
    [Table("TESTHHDAA")]
    public class TESTHHDAA
    {
        /// <summary>
        /// The database fills this 8-byte timestamp. Computed keeps Entity Framework from writing
        /// it and makes it reload the value after saving. It has no Timestamp or ConcurrencyCheck
        /// attribute, so it is not a concurrency token here.
        /// </summary>
        [MaxLength(8)]
        [DatabaseGenerated(DatabaseGeneratedOption.Computed)]
        [Column(TypeName = "timestamp")]
        public byte[] ts { get; set; }

        /// <summary>
        /// This is the first of six key parts. The Order values 0 to 5 fix how composite key values
        /// line up, for example the arguments passed to Find.
        /// </summary>
        [Key]
        [Column(Order = 0)]
        [StringLength(12)]
        public string codditt { get; set; }

        public short tm_coddibe { get; set; }

        public int tm_hhconto { get; set; }

        [Key]
        [Column(Order = 1)]
        [StringLength(1)]
        public string tm_hhtipork { get; set; }

        /// <summary>
        /// With None, the application must set this key part before inserting. An unset property
        /// saves as 0 instead of failing.
        /// </summary>
        [Key]
        [Column(Order = 2)]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        public short tm_hhanno { get; set; }

        [Key]
        [Column(Order = 3)]
        [StringLength(1)]
        public string tm_hhserie { get; set; }

        [Key]
        [Column(Order = 4)]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        public int tm_hhnumdoc { get; set; }

        [Key]
        [Column(Order = 5)]
        [StringLength(21)]
        public string tm_hhnumdaa { get; set; }

        public System.DateTime tm_hhdatdoc { get; set; }

        /// <summary>
        /// Required rejects null and, by default, empty strings during validation, so a value must
        /// be supplied.
        /// </summary>
        [Required]
        [StringLength(1)]
        public string tm_hhalffat { get; set; }

        public int tm_hhnumfat { get; set; }

        public System.DateTime? tm_hhdatfat { get; set; }

        [Required]
        [StringLength(50)]
        public string tm_hhcons1 { get; set; }

        [Required]
        [StringLength(50)]
        public string tm_hhcons2 { get; set; }

        [Required]
        [StringLength(50)]
        public string tm_hhcons3 { get; set; }

        [Required]
        [StringLength(30)]
        public string tm_hhdurata { get; set; }

        [Required]
        [StringLength(50)]
        public string tm_hhfirma { get; set; }

        [Required]
        [StringLength(50)]
        public string tm_hhcittasped { get; set; }

        [Required]
        [StringLength(100)]
        public string tm_hhaltridati { get; set; }

        public System.DateTime tm_hhdatacalce { get; set; }

        /// <summary>
        /// This is not Required, so null is allowed, unlike the key part tm_hhnumdaa of the same
        /// length.
        /// </summary>
        [StringLength(21)]
        public string tm_hhnumeroarc { get; set; }

        [Required]
        [StringLength(1)]
        public string tm_hhumtrasporto { get; set; }

        public short tm_hhduratatrasporto { get; set; }

        public short tm_hhresponsabile { get; set; }

        public short tm_hhtrasportomod { get; set; }

        [StringLength(35)]
        public string tm_hhtrasportopiva { get; set; }

        [StringLength(182)]
        public string tm_hhtrasportodenominazione { get; set; }

        [StringLength(65)]
        public string tm_hhtrasportoindirizzo { get; set; }

        [StringLength(11)]
        public string tm_hhtrasportoncivico { get; set; }

        [StringLength(11)]
        public string tm_hhtrasportocap { get; set; }

        [StringLength(50)]
        public string tm_hhtrasportocitta { get; set; }

        [StringLength(2)]
        public string tm_hhtrasportolingua { get; set; }

        public short tm_hhtipologiaspeditore { get; set; }

        public short tm_hhtrasportounita { get; set; }

        [StringLength(35)]
        public string tm_hhtrasportotarga { get; set; }

        public System.DateTime? tm_hhdatachiusura { get; set; }

        public short tm_hhesitospedizione { get; set; }

        [StringLength(350)]
        public string tm_hhtrasportoinfo { get; set; }

        [StringLength(2)]
        public string tm_hhtrasportoinfolingua { get; set; }
    }
}
