/*
 * Maps each row of table destdiv to an Entity Framework entity keyed by codditt, dd_conto and
 * dd_coddest, all of them values the caller supplies. The other properties are optional text,
 * number and date columns, plus a store-computed timestamp.
 */
namespace AcciseAuto
{
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    using System.Data.Entity.Spatial;

    [Table("destdiv")]
    public class destdiv
    {
        /// <summary>
        /// Computed means the store sets ts on every insert and update, and EF reads it back
        /// instead of writing it.
        /// </summary>
        [Column(TypeName = "timestamp")]
        [MaxLength(8)]

        [DatabaseGenerated(DatabaseGeneratedOption.Computed)]
        public byte[] ts { get; set; }

        /// <summary>
        /// Column Order fixes each part's position in the composite key, so Find takes codditt,
        /// then dd_conto, then dd_coddest.
        /// </summary>
        [Key]
        [Column(Order = 0)]
        [StringLength(12)]
        public string codditt { get; set; }

        /// <summary>
        /// Nothing generates this value, so two rows with the same three key values collide on
        /// insert.
        /// </summary>
        [Key]
        [Column(Order = 1)]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        public int dd_conto { get; set; }

        [Key]
        [Column(Order = 2)]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        public int dd_coddest { get; set; }

        [StringLength(50)]
        public string dd_nomdest { get; set; }

        [StringLength(70)]
        public string dd_inddest { get; set; }

        [StringLength(9)]
        public string dd_capdest { get; set; }

        [StringLength(50)]
        public string dd_locdest { get; set; }

        [StringLength(2)]
        public string dd_prodest { get; set; }

        [StringLength(15)]
        public string dd_turno { get; set; }

        [StringLength(18)]
        public string dd_telef { get; set; }

        public short dd_codzona { get; set; }

        [StringLength(16)]
        public string dd_codfis { get; set; }

        [StringLength(11)]
        public string dd_pariva { get; set; }

        [StringLength(18)]
        public string dd_faxtlx { get; set; }

        public short dd_agente { get; set; }

        public short dd_agente2 { get; set; }

        [StringLength(100)]
        public string dd_email { get; set; }

        /// <summary>
        /// dd_usaem is the only Required property here, so saving fails validation if it is null.
        /// </summary>
        [Required]
        [StringLength(1)]
        public string dd_usaem { get; set; }

        public short dd_vett { get; set; }

        public short dd_vett2 { get; set; }

        [StringLength(128)]
        public string dd_nomdest2 { get; set; }

        [StringLength(3)]
        public string dd_stato { get; set; }

        /// <summary>
        /// The text column type is unbounded, so dd_note has no length check.
        /// </summary>
        [Column(TypeName = "text")]
        public string dd_note { get; set; }

        [StringLength(5)]
        public string dd_codcomu { get; set; }

        [StringLength(25)]
        public string dd_codfisest { get; set; }

        [StringLength(30)]
        public string dd_statofed { get; set; }

        public int dd_codlead { get; set; }

        [StringLength(20)]
        public string dd_hhaccisa { get; set; }
        /// <summary>
        /// Nullable, so a row may lack this date, while unset short and int columns such as
        /// dd_listino default to 0.
        /// </summary>
        public DateTime? dd_hhaccisadata { get; set; }

        [StringLength(1)]
        public string dd_hhaccisaver { get; set; }

        [StringLength(15)]
        public string dd_latitud { get; set; }

        [StringLength(15)]
        public string dd_longitud { get; set; }

        public short dd_listino { get; set; }
    }
}
