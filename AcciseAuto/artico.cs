/*
 * Maps one row of the "artico" table to an Entity Framework entity, with no logic beyond a
 * constructor that prepares its collection of related movmag rows. The attributes drive both
 * code-first schema mapping and the validation Entity Framework runs on SaveChanges: [Key] with
 * Column Order forms a two-part primary key, [Required] and [StringLength] bound the string
 * fields, and the database fills the computed ts column. Value-type properties map to non-null
 * columns, while the nullable ones map to columns that accept NULL. Rows are read and written
 * through a DbContext, which fills movmags when the relation is loaded.
 */
namespace AcciseAuto
{
    using System;
    using System.Collections.Generic;
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;
    using System.Data.Entity.Spatial;
    
    /// <summary>
    /// [Table] fixes the table name to "artico" exactly, instead of the pluralised name the default
    /// convention would derive from the class name.
    /// </summary>
    [Table("artico")]
    public class artico
    {
        /// <summary>
        /// The constructor runs both for instances created in code and for those Entity Framework
        /// materialises from query results, so every artico starts with a non-null movmags
        /// collection.
        /// </summary>
        public artico()
        {
            // Creating the set here lets callers add movmag rows to a new artico without a null
            // check; a HashSet keeps a single copy of items that compare equal.
            movmags = new HashSet<movmag>();
        }

        /// <summary>
        /// Computed tells Entity Framework never to send ts in INSERT or UPDATE statements and to
        /// read it back after each save, so a value assigned in code is ignored on save and then
        /// overwritten. SQL Server fills a timestamp column with 8 bytes that change on every
        /// update of the row, which MaxLength(8) reflects. Without [Timestamp] or
        /// [ConcurrencyCheck], the value is not added to the WHERE clause of updates.
        /// </summary>
        [DatabaseGenerated(DatabaseGeneratedOption.Computed)]
        [Column(TypeName = "timestamp")]
        [MaxLength(8)]
        public byte[] ts { get; set; }

        /// <summary>
        /// With two [Key] properties, Entity Framework 6 needs Column Order to fix the key
        /// sequence, and it throws while building the model if the order is missing. The order also
        /// sets the argument order for DbSet.Find, e.g. Find(codditt, ar_codart), and two rows may
        /// share an ar_codart only if their codditt differs.
        /// </summary>
        [StringLength(12)]
        [Column(Order = 0)]
        [Key]
        public string codditt { get; set; }

        /// <summary>
        /// Second key part; a value longer than 18 characters fails validation before any SQL is
        /// sent.
        /// </summary>
        [StringLength(18)]
        [Column(Order = 1)]
        [Key]
        public string ar_codart { get; set; }

        [StringLength(18)]
        public string ar_codalt { get; set; }

        /// <summary>
        /// [Required] on a string rejects null, the empty string and whitespace-only text during
        /// SaveChanges validation, raising DbEntityValidationException, and code-first maps it to a
        /// NOT NULL column. The constructor leaves every string null, so each [Required] field in
        /// the class, such as ar_descr and ar_unmis, must be set before saving a new row.
        /// </summary>
        [Required]
        [StringLength(40)]
        public string ar_descr { get; set; }

        [StringLength(40)]
        public string ar_desint { get; set; }

        /// <summary>
        /// Without [Required], this one-character field accepts null, an empty string or a blank;
        /// only the length is checked, so "AB" fails validation.
        /// </summary>
        [StringLength(1)]
        public string ar_tipo { get; set; }

        [Required]
        [StringLength(3)]
        public string ar_unmis { get; set; }

        [StringLength(3)]
        public string ar_unmis2 { get; set; }

        /// <summary>
        /// Non-nullable numeric properties like this double map to NOT NULL columns and default to
        /// 0 in a new instance, so an unset field is saved as 0 rather than NULL.
        /// </summary>
        public double ar_conver { get; set; }

        [StringLength(3)]
        public string ar_confez2 { get; set; }

        public double ar_qtacon2 { get; set; }

        public int ar_forn { get; set; }

        public int ar_forn2 { get; set; }

        public short ar_codiva { get; set; }

        public short ar_gruppo { get; set; }

        public short ar_sotgru { get; set; }

        public short ar_controp { get; set; }

        public short ar_catlifo { get; set; }

        public short ar_claprov { get; set; }

        public short ar_clascon { get; set; }

        [StringLength(18)]
        public string ar_ubicaz { get; set; }

        public double ar_scomin { get; set; }

        public double ar_scomax { get; set; }

        public double ar_minord { get; set; }

        public short ar_ggrior { get; set; }

        [StringLength(18)]
        public string ar_sostit { get; set; }

        public short ar_controa { get; set; }

        public short ar_reparto { get; set; }

        /// <summary>
        /// For a one-character [Required] field, a single space is rejected as blank and two
        /// characters exceed StringLength(1), so only exactly one non-blank character passes
        /// validation.
        /// </summary>
        [Required]
        [StringLength(1)]
        public string ar_stalist { get; set; }

        /// <summary>
        /// Nullable dates map to columns that allow NULL, so an unset value is stored as NULL
        /// rather than DateTime.MinValue, which lies outside the range of SQL Server's datetime
        /// type.
        /// </summary>
        public DateTime? ar_ultagg { get; set; }

        [StringLength(3)]
        public string ar_contriva { get; set; }

        public int ar_oragg { get; set; }

        public DateTime? ar_datins { get; set; }

        public int ar_orins { get; set; }

        public short ar_tipprom { get; set; }

        [Required]
        [StringLength(4)]
        public string ar_famprod { get; set; }

        public short ar_numecr { get; set; }

        public int ar_areacm3 { get; set; }

        public short ar_codvuo { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_flricmar { get; set; }

        public short ar_codpdon { get; set; }

        public double ar_ricar1 { get; set; }

        public double ar_ricar2 { get; set; }

        public short ar_garacq { get; set; }

        public short ar_garven { get; set; }

        [StringLength(1)]
        public string ar_gesvar { get; set; }

        [StringLength(1)]
        public string ar_prevar { get; set; }

        [StringLength(2)]
        public string ar_prorig { get; set; }

        public double ar_percvst { get; set; }

        [StringLength(10)]
        public string ar_codnomc { get; set; }

        public double ar_pesolor { get; set; }

        public double ar_pesonet { get; set; }

        [StringLength(3)]
        public string ar_paeorig { get; set; }

        public short ar_livmindb { get; set; }

        [StringLength(18)]
        public string ar_coddb { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_stainv { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_stasche { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_geslotti { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_inesaur { get; set; }

        /// <summary>
        /// The text column type has no declared length and the property has no [StringLength], so
        /// validation puts no size limit on ar_note; it is also optional, so null is saved as NULL.
        /// </summary>
        [Column(TypeName = "text")]
        public string ar_note { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_tipoopz { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_polriord { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_gescomm { get; set; }

        public short ar_fpfence { get; set; }

        public short ar_rrfence { get; set; }

        [StringLength(18)]
        public string ar_sostituito { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_critico { get; set; }

        [StringLength(12)]
        public string ar_codroot { get; set; }

        [StringLength(8)]
        public string ar_codvar1 { get; set; }

        [StringLength(8)]
        public string ar_codvar2 { get; set; }

        [StringLength(8)]
        public string ar_codvar3 { get; set; }

        /// <summary>
        /// Same mapping as ar_note: an unbounded text column with no length check that accepts
        /// null.
        /// </summary>
        [Column(TypeName = "text")]
        public string ar_formula { get; set; }

        public short ar_nummisure { get; set; }

        public short ar_contros { get; set; }

        public double ar_pesoca { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_gestmatr { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_umdapr { get; set; }

        public short ar_magstock { get; set; }

        public short ar_magprod { get; set; }

        public short ar_magvend { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_umintra2 { get; set; }

        public short ar_codappr { get; set; }

        public short ar_codmarc { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_tipokit { get; set; }

        public double ar_perqta { get; set; }

        public double ar_fcorrlt { get; set; }

        public short ar_magnoconf { get; set; }

        public short ar_codtipa { get; set; }

        public short ar_verdb { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_blocco { get; set; }

        [StringLength(3)]
        public string ar_um4 { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_umdapra { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_umpdapr { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_umpdapra { get; set; }

        [StringLength(20)]
        public string ar_opnome { get; set; }

        [StringLength(50)]
        public string ar_gif1 { get; set; }

        [StringLength(50)]
        public string ar_gif2 { get; set; }

        public short ar_ggant { get; set; }

        public short ar_ggpost { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_gescon { get; set; }

        [StringLength(20)]
        public string ar_flmod { get; set; }

        public short ar_codimba { get; set; }

        public double ar_misura1 { get; set; }

        public double ar_misura2 { get; set; }

        public double ar_misura3 { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_gesubic { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_gesfasi { get; set; }

        public short ar_ultfase { get; set; }

        public double ar_volume { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_makebuy { get; set; }

        public double ar_sublotto { get; set; }

        public double ar_maxlotto { get; set; }

        public short ar_ggragg { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_ripriord { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_perragg { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_gestser { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_tipitemcp3 { get; set; }

        public short ar_codtagl { get; set; }

        public short ar_anno { get; set; }

        public short ar_codstag { get; set; }

        [StringLength(18)]
        public string ar_cartric { get; set; }

        [StringLength(18)]
        public string ar_cartcanas { get; set; }

        [StringLength(18)]
        public string ar_cartcanol { get; set; }

        public double ar_scosic { get; set; }

        /// <summary>
        /// These four 18-character fields are [Required], unlike ar_ubicaz above, which accepts
        /// null, so a new row needs a non-blank value in each of them.
        /// </summary>
        [Required]
        [StringLength(18)]
        public string ar_ubicst { get; set; }

        [Required]
        [StringLength(18)]
        public string ar_ubicpr { get; set; }

        [Required]
        [StringLength(18)]
        public string ar_ubicri { get; set; }

        [Required]
        [StringLength(18)]
        public string ar_ubicus { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_staeti { get; set; }

        public int ar_codgrlo { get; set; }

        public double ar_indrot { get; set; }

        public double ar_scominpk { get; set; }

        public double ar_converp { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_staetip { get; set; }

        [Required]
        [StringLength(12)]
        public string ar_coddica { get; set; }

        [Required]
        [StringLength(12)]
        public string ar_coddicv { get; set; }

        public short ar_codtcdc { get; set; }

        /// <summary>
        /// All five ar_codcla fields, these four and ar_codcla5 further down, carry [Required] with
        /// a length of 5, so an empty string fails validation just as null does.
        /// </summary>
        [Required]
        [StringLength(5)]
        public string ar_codcla1 { get; set; }

        [Required]
        [StringLength(5)]
        public string ar_codcla2 { get; set; }

        [Required]
        [StringLength(5)]
        public string ar_codcla3 { get; set; }

        [Required]
        [StringLength(5)]
        public string ar_codcla4 { get; set; }

        public short ar_codtlox { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_tipscarlotx { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_hhtipoart { get; set; }

        public short ar_hhcodviti { get; set; }

        public short ar_hhcodcols { get; set; }

        public double ar_hhgradalc { get; set; }

        [StringLength(10)]
        public string ar_hhcodconf { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_hhvalorizz { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_hhstarmaf { get; set; }

        public double ar_hhlitri { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_hhtipovino { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_hhvuoto { get; set; }

        public short ar_hhcoddenom { get; set; }

        public short ar_hhcodregione { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_hhstarimb { get; set; }

        /// <summary>
        /// Unlike most numeric fields in the class, this one and ar_hhresa, ar_hhpercsupdoc,
        /// ar_hhnumerodocgini, ar_hhnumerodocgfin and ar_hhannata are nullable, so a missing value
        /// is stored as NULL instead of 0.
        /// </summary>
        public double? ar_hhgradomin { get; set; }

        public int? ar_hhresa { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_hhgruppouva { get; set; }

        public short? ar_hhpercsupdoc { get; set; }

        [StringLength(18)]
        public string ar_hhartsupero { get; set; }

        [StringLength(4)]
        public string ar_hhzonadoc { get; set; }

        [StringLength(2)]
        public string ar_hhalboiscrizione { get; set; }

        [StringLength(1)]
        public string ar_hhtipovinificazione { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_hhstampaDAA { get; set; }

        /// <summary>
        /// The pairs ar_hhseriedocgini/ar_hhnumerodocgini and ar_hhseriedocgfin/ar_hhnumerodocgfin
        /// are independent properties: the series strings are optional with a length of 5 and the
        /// numbers are nullable, and the class enforces no relation between them.
        /// </summary>
        [StringLength(5)]
        public string ar_hhseriedocgini { get; set; }

        public double? ar_hhnumerodocgini { get; set; }

        [StringLength(5)]
        public string ar_hhseriedocgfin { get; set; }

        public double? ar_hhnumerodocgfin { get; set; }

        public double ar_hhgradalcpot { get; set; }

        public short? ar_hhannata { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_hhstarMCR { get; set; }

        [StringLength(20)]
        public string ar_hhmetodospu { get; set; }

        [StringLength(20)]
        public string ar_hhnaturaspu { get; set; }

        [StringLength(2)]
        public string ar_hhtaric { get; set; }

        [StringLength(4)]
        public string ar_hhcadd { get; set; }

        [StringLength(4)]
        public string ar_hhcpa { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_flgift { get; set; }

        [Required]
        [StringLength(5)]
        public string ar_codcla5 { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_consmrp { get; set; }

        public short ar_codseat { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_webvis { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_webusat { get; set; }

        [Required]
        [StringLength(1)]
        public string ar_webvend { get; set; }

        /// <summary>
        /// Like ar_ultagg and ar_datins, these dates are nullable and are saved as NULL when unset.
        /// </summary>
        public DateTime? ar_dtorgif1 { get; set; }

        public DateTime? ar_dtorgif2 { get; set; }

        public short ar_hhcodcont { get; set; }

        /// <summary>
        /// Being virtual lets Entity Framework substitute a lazy-loading proxy that fills movmags
        /// on first access when proxy creation and lazy loading are enabled. Otherwise the
        /// collection holds only what Include or explicit loading brought in, or the empty set from
        /// the constructor.
        /// </summary>
        public virtual ICollection<movmag> movmags { get; set; }
    }
}
