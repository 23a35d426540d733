/*
 * Maps one row of the movmag table for Entity Framework, identified by a six-part composite key
 * whose sequence is fixed by the Order values. Data annotations set column lengths, SQL types and
 * which strings are required, so both the mapping and the validation EF runs before SaveChanges
 * follow them. The class holds no logic: values arrive from queries and leave on SaveChanges. Two
 * virtual navigation properties link each row to an artico and a testmag entity.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace AcciseAuto
{
    /// <summary>
    /// The Table attribute pins the table name, so renaming the class would not change which table
    /// is read or written.
    /// </summary>
    [Table("movmag")]
    public class movmag
    {
        /// <summary>
        /// Computed means EF never sends a value for this column on insert or update and reads the
        /// database's value back after each save. A timestamp column is eight bytes wide, which
        /// MaxLength(8) matches.
        /// </summary>
        [Column(TypeName = "timestamp")]
        [MaxLength(8)]
        [DatabaseGenerated(DatabaseGeneratedOption.Computed)]
        public byte[] ts { get; set; }

        /// <summary>
        /// First of six key parts. EF needs an Order on every Key column to know their sequence,
        /// and DbSet.Find must receive the values in that order: codditt, mm_tipork, mm_anno,
        /// mm_serie, mm_numdoc, mm_riga.
        /// </summary>
        [Key]
        [Column(Order = 0)]
        [StringLength(12)]
        public string codditt { get; set; }

        [Key]
        [Column(Order = 1)]
        [StringLength(1)]
        public string mm_tipork { get; set; }

        /// <summary>
        /// None makes EF send the value set in code rather than expect one from the database, so
        /// every new row must arrive with its year, number and line already filled in.
        /// </summary>
        [Key]
        [Column(Order = 2)]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        public short mm_anno { get; set; }

        [Key]
        [Column(Order = 3)]
        [StringLength(3)]
        public string mm_serie { get; set; }

        [Key]
        [Column(Order = 4)]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        public int mm_numdoc { get; set; }

        /// <summary>
        /// Two rows that differ only in mm_riga are distinct rows. Inserting a row whose six key
        /// parts all match an existing row fails at the database.
        /// </summary>
        [Key]
        [Column(Order = 5)]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        public int mm_riga { get; set; }

        /// <summary>
        /// Numeric fields without attributes map by convention (short to smallint, int to int).
        /// They are non-nullable, so an unset field is saved as 0.
        /// </summary>
        public short mm_magaz { get; set; }

        public short mm_magaz2 { get; set; }

        public short mm_causale { get; set; }

        public short mm_causale2 { get; set; }

        /// <summary>
        /// Required rejects null and, by default, empty strings during validation, so either one
        /// makes SaveChanges fail. This holds for every Required string in the class.
        /// </summary>
        [Required]
        [StringLength(18)]
        public string mm_codart { get; set; }

        [Required]
        [StringLength(3)]
        public string mm_unmis { get; set; }

        /// <summary>
        /// A string with only StringLength may be null. A value longer than the limit, such as 41
        /// characters here, fails validation rather than being cut short.
        /// </summary>
        [StringLength(40)]
        public string mm_descr { get; set; }

        /// <summary>
        /// Quantities, discounts and measures are double, mapped to SQL float. Sums of them can
        /// carry binary rounding error, unlike the decimal money columns.
        /// </summary>
        public double mm_colli { get; set; }

        public double mm_quant { get; set; }

        /// <summary>
        /// The money type keeps four decimal places, so decimal digits beyond the fourth do not
        /// survive a round trip through the database.
        /// </summary>
        [Column(TypeName = "money")]
        public decimal mm_prezzo { get; set; }

        public double mm_scont1 { get; set; }

        public double mm_scont2 { get; set; }

        public double mm_scont3 { get; set; }

        public short mm_codiva { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_preziva { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_prezvalc { get; set; }

        public short mm_controp { get; set; }

        public double mm_provv { get; set; }

        public int mm_commen { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_flelab { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_flcom { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_flstat { get; set; }

        /// <summary>
        /// This group has the same types and lengths as the last five key parts (one-character
        /// type, short year, three-character series, int number, int line), so it can hold another
        /// row's key. The pr, cl, np, cc and cv groups below repeat the shape, and the ac group has
        /// no line field. Because the numeric parts are not nullable, an empty reference holds
        /// zeros rather than nulls.
        /// </summary>
        [StringLength(1)]
        public string mm_ortipo { get; set; }

        public short mm_oranno { get; set; }

        [StringLength(3)]
        public string mm_orserie { get; set; }

        public int mm_ornum { get; set; }

        public int mm_orriga { get; set; }

        [StringLength(1)]
        public string mm_salcon { get; set; }

        [StringLength(18)]
        public string mm_matric { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_stasino { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_prelist { get; set; }

        [StringLength(10)]
        public string mm_codnomc { get; set; }

        public double mm_massakg { get; set; }

        public double mm_massaum2 { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_valstat { get; set; }

        [StringLength(2)]
        public string mm_proorig { get; set; }

        public double mm_provv2 { get; set; }

        public double mm_percvst { get; set; }

        [Required]
        [StringLength(4)]
        public string mm_codcfam { get; set; }

        public int mm_commeca { get; set; }

        [Required]
        [StringLength(2)]
        public string mm_subcommeca { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_valore { get; set; }

        public double mm_qtadisimp { get; set; }

        public double mm_coldisimp { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_valdisimp { get; set; }

        public int mm_lotto { get; set; }

        public double mm_qtafatt { get; set; }

        public double mm_contocontr { get; set; }

        public int mm_codcena { get; set; }

        [StringLength(40)]
        public string mm_desint { get; set; }

        public short mm_codvuo { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_vprovv { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_vprovv2 { get; set; }

        [Required]
        [StringLength(3)]
        public string mm_ump { get; set; }

        /// <summary>
        /// The text column type has no length limit and there is no StringLength here. SQL Server
        /// cannot compare text with =, so a LINQ filter testing this field for equality fails when
        /// it runs.
        /// </summary>
        [Column(TypeName = "text")]
        public string mm_note { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_numpac { get; set; }

        public int mm_codclie { get; set; }

        [StringLength(1)]
        public string mm_prtipo { get; set; }

        public short mm_pranno { get; set; }

        [StringLength(3)]
        public string mm_prserie { get; set; }

        public int mm_prnum { get; set; }

        public int mm_prriga { get; set; }

        [StringLength(1)]
        public string mm_cltipo { get; set; }

        public short mm_clanno { get; set; }

        [StringLength(3)]
        public string mm_clserie { get; set; }

        public int mm_clnum { get; set; }

        public int mm_clriga { get; set; }

        [StringLength(1)]
        public string mm_nptipo { get; set; }

        public short mm_npanno { get; set; }

        [StringLength(3)]
        public string mm_npserie { get; set; }

        public int mm_npnum { get; set; }

        public int mm_npriga { get; set; }

        public double mm_npqtadis { get; set; }

        public double mm_npcoldis { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_npvaldis { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_npsalcon { get; set; }

        public double mm_nprcoleva { get; set; }

        public double mm_nprquaeva { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_nprflevas { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_nprvalore { get; set; }

        public double mm_misura1 { get; set; }

        public double mm_misura2 { get; set; }

        public double mm_misura3 { get; set; }

        /// <summary>
        /// This DateTime is non-nullable, so an unset value is DateTime.MinValue (year 1). That is
        /// earlier than the first date SQL Server's datetime type accepts (1753), so the value must
        /// be set before saving into a datetime column. The same holds for mm_datini and mm_datfin.
        /// </summary>
        public DateTime mm_ultagg { get; set; }

        public double mm_perqta { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_flkit { get; set; }

        public int mm_ktriga { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_prezivav { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_valorev { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_valdisimpv { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_numpacv { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_npvaldisv { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_nprvalorev { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_costorel { get; set; }

        public DateTime mm_datini { get; set; }

        public DateTime mm_datfin { get; set; }

        [StringLength(1)]
        public string mm_actipo { get; set; }

        public short mm_acanno { get; set; }

        [StringLength(3)]
        public string mm_acserie { get; set; }

        public int mm_acnum { get; set; }

        public double mm_scont4 { get; set; }

        public double mm_scont5 { get; set; }

        public double mm_scont6 { get; set; }

        [StringLength(1)]
        public string mm_cctipo { get; set; }

        public short mm_ccanno { get; set; }

        [StringLength(3)]
        public string mm_ccserie { get; set; }

        public int mm_ccnum { get; set; }

        public int mm_ccriga { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_numpex { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_flprznet { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_flforf { get; set; }

        public short mm_verdb { get; set; }

        [Required]
        [StringLength(3)]
        public string mm_umprz { get; set; }

        public double mm_qtap { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_przp { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_przpval { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_przpiva { get; set; }

        public double mm_qtapdis { get; set; }

        public double mm_npqtapdis { get; set; }

        public double mm_nprqtapeva { get; set; }

        public short mm_fase { get; set; }

        public short mm_codlavo { get; set; }

        public int mm_pmtaskid { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_pmsalcon { get; set; }

        public double mm_pmqtadis { get; set; }

        [Column(TypeName = "money")]
        public decimal mm_pmvaldis { get; set; }

        [Required]
        [StringLength(18)]
        public string mm_ubicaz { get; set; }

        public short mm_codtpro { get; set; }

        [Required]
        [StringLength(5)]
        public string mm_tctaglia { get; set; }

        public short mm_tcindtagl { get; set; }

        public short mm_coddivi { get; set; }

        public double mm_scontp { get; set; }

        public double mm_scontv { get; set; }

        [Required]
        [StringLength(50)]
        public string mm_codrepc { get; set; }

        [Required]
        [StringLength(20)]
        public string mm_opnome { get; set; }

        public int mm_codrepr1 { get; set; }

        public int mm_codrepr2 { get; set; }

        public int mm_codrepr3 { get; set; }

        public int mm_codrepr4 { get; set; }

        public int mm_codrepr5 { get; set; }

        public int mm_codrepr6 { get; set; }

        [StringLength(1)]
        public string mm_cvtipo { get; set; }

        public short mm_cvanno { get; set; }

        [StringLength(3)]
        public string mm_cvserie { get; set; }

        public int mm_cvnum { get; set; }

        public int mm_cvriga { get; set; }

        public short mm_codhhcn { get; set; }

        [StringLength(40)]
        public string mm_hhdescont { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_hhdisbase { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_hhstarmaf { get; set; }

        /// <summary>
        /// These plain double fields default to 0 when not set, in the same way as the quantities
        /// above.
        /// </summary>
        public double mm_hhcalo { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_hhstarimb { get; set; }

        public int mm_hhvasca { get; set; }

        public double mm_hhcapacita { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_hhstarmaf2 { get; set; }

        [StringLength(12)]
        public string mm_hhcuvee { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_hhstarfriz { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_hhstarspum { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_hhstarmcr { get; set; }

        [StringLength(20)]
        public string mm_hhnatcolli { get; set; }

        [StringLength(20)]
        public string mm_hhmanip { get; set; }

        [StringLength(20)]
        public string mm_hhzonavit { get; set; }

        [StringLength(12)]
        public string mm_hhparmcr { get; set; }

        [Required]
        [StringLength(1)]
        public string mm_hhstarvin { get; set; }

        /// <summary>
        /// This is the only nullable number in the class, so null here means no value. A database
        /// null read into any other numeric field makes materialization throw.
        /// </summary>
        public double? mm_hhmassavol { get; set; }

        /// <summary>
        /// Being virtual, the property lets EF build a lazy-loading proxy that fetches the related
        /// artico on first access, when lazy loading is enabled on the context.
        /// </summary>
        public virtual artico artico { get; set; }

        /// <summary>
        /// Loaded lazily, this runs one extra query per movmag row on first access. Iterating many
        /// rows and touching testmag can therefore mean many round trips; an Include in the query
        /// loads it together with the rows.
        /// </summary>
        public virtual testmag testmag { get; set; }
    }
}
