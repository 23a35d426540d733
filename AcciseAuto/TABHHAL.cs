/*
 * Maps one row of the TABHHAL table to an entity class for an Entity Framework model built from
 * data annotations. Four columns together identify a row: a 12-character code, a 3-character code
 * and two DateTime values, so one pair of codes can hold several rows that differ only by their
 * dates. Besides a short description, each row carries sixty-eight nullable decimal amounts stored
 * as SQL Server money and an 8-byte timestamp that the database writes itself. The amounts come in
 * four families, each with one unnumbered column plus columns numbered 1 to 16.
 */
namespace AcciseAuto
{
    using System;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    
    /// <summary>
    /// The Table attribute fixes the table name, so renaming the class leaves the mapping
    /// unchanged. No property sets a Name, so each column takes its property's name.
    /// </summary>
    [Table("TABHHAL")]
    public class TABHHAL
    {

        /// <summary>
        /// First of four key parts. The Order values 0 to 3 set the key's column sequence, which is
        /// the order in which key values must be supplied when an entity is looked up by key.
        /// StringLength caps the value at 12 characters, both for validation and as the column
        /// length.
        /// </summary>
        [Key]
        [StringLength(12)]
        [Column(Order = 0)]
        public string codditt { get; set; }
        [Key]
        [StringLength(3)]
        [Column(Order = 1)]
        public string tb_codstat { get; set; }
        /// <summary>
        /// This column is not part of the key, so it may differ between rows with the same codes,
        /// and as a reference type it may be null.
        /// </summary>
        [StringLength(20)]
        public string tb_desstat { get; set; }
        /// <summary>
        /// Both dates are key parts, so two rows with identical codes and start date are still
        /// distinct when their end dates differ. As a non-nullable DateTime, an unset value is
        /// DateTime.MinValue rather than null.
        /// </summary>
        [Key]
        [Column(Order = 2)]
        public System.DateTime tb_iniz { get; set; }
        [Key]
        [Column(Order = 3)]
        public System.DateTime tb_fine { get; set; }
        /// <summary>
        /// Being nullable, a missing amount is stored as NULL rather than zero. The money column
        /// type keeps four decimal places, so digits beyond the fourth do not survive a save and
        /// reload.
        /// </summary>
        [Column(TypeName = "money")]
        public decimal? tb_alvt { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt1 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt2 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt3 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt4 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt5 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt6 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt7 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt8 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt9 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt10 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt11 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt12 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt13 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt14 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt15 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvt16 { get; set; }
        /// <summary>
        /// All numbered members are independent columns with no link to each other in this class,
        /// so code that handles them by number has to name each property separately.
        /// </summary>
        [Column(TypeName = "money")]
        public decimal? tb_alvs1 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs2 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs3 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs4 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs5 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs6 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs7 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs8 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs9 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs10 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs11 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs12 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs13 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs14 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs15 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alvs16 { get; set; }
        /// <summary>
        /// This pair of unnumbered amounts follows the same nullable money rule. Their numbered
        /// members follow below in two runs of sixteen.
        /// </summary>
        [Column(TypeName = "money")]
        public decimal? tb_alet { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet1 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet2 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet3 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet4 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet5 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet6 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet7 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet8 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet9 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet10 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet11 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet12 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet13 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet14 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet15 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alet16 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi1 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi2 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi3 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi4 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi5 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi6 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi7 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi8 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi9 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi10 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi11 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi12 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi13 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi14 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi15 { get; set; }
        [Column(TypeName = "money")]
        public decimal? tb_alpi16 { get; set; }

        /// <summary>
        /// The database assigns this value on every insert and update. Computed tells Entity
        /// Framework not to send it and to read it back after saving, so a value set in code is not
        /// written. MaxLength 8 matches the eight bytes of a SQL Server timestamp.
        /// </summary>
        [DatabaseGenerated(DatabaseGeneratedOption.Computed)]
        [MaxLength(8)]
        [Column(TypeName = "timestamp")]
        public byte[] ts { get; set; }
    }
}
