/*
 * Maps the customer and supplier register for Entity Framework 6. ts is a row version that the
 * database maintains, and codditt and an_conto form the composite key. The other properties bind
 * by name to the columns of the same name. The class sits in the AcciseAuto namespace beside the
 * ModelDB entities and is not one of the DbSet properties of AZIENDADB or ARCPROCDB.
 */
namespace AcciseAuto
{
    using System.ComponentModel.DataAnnotations;
    using System.ComponentModel.DataAnnotations.Schema;

    /// <summary>
    /// Customer and supplier master record (Business table anagra), with the columns BUSDB configures.
    /// The key is the company and the account (an_conto), the account that destdiv.dd_conto names.
    /// </summary>
    [Table("anagra")]
    public class anagra
    {
        /// <summary>
        /// SQL Server fills a timestamp column itself on every insert and update. Computed makes EF
        /// never send a value and read the new one back after each save, and the 8-byte limit
        /// matches that type.
        /// </summary>
        [Column(TypeName = "timestamp")]
        [MaxLength(8)]
        [DatabaseGenerated(DatabaseGeneratedOption.Computed)]
        public byte[] ts { get; set; }

        /// <summary>
        /// StringLength(12), as in TABHHDIBE.codditt, checked by EF validation on SaveChanges.
        /// </summary>
        [Key]
        [Column(Order = 0)]
        [StringLength(12)]
        public string codditt { get; set; }

        /// <summary>
        /// Not generated: the account number is the one the code sets, so inserting a new account
        /// means choosing an an_conto that is unused for that company.
        /// </summary>
        [Key]
        [Column(Order = 1)]
        [DatabaseGenerated(DatabaseGeneratedOption.None)]
        public int an_conto { get; set; }

        /// <summary>
        /// The string columns carry no length attribute, so EF does not check their size and an
        /// overlong value fails only when SQL Server runs the save. Any of them may be null.
        /// </summary>
        public string an_tipo { get; set; }
        public string an_descr1 { get; set; }
        public string an_descr2 { get; set; }
        public string an_indir { get; set; }
        public string an_cap { get; set; }
        public string an_citta { get; set; }
        public string an_prov { get; set; }
        public string an_codfis { get; set; }
        public string an_pariva { get; set; }
        public string an_alleg { get; set; }
        public string an_persf { get; set; }
        public string an_partite { get; set; }
        public string an_telef { get; set; }
        public string an_faxtlx { get; set; }
        public string an_contatt { get; set; }
        public string an_banc1 { get; set; }
        public string an_banc2 { get; set; }
        public string an_rifriba { get; set; }
        public string an_spinc { get; set; }
        public string an_bolli { get; set; }
        public string an_numdic { get; set; }
        public string an_vuoti { get; set; }
        public string an_note { get; set; }
        public string an_porto { get; set; }
        public string an_fatt { get; set; }
        /// <summary>
        /// One of only two decimal columns, with an_maxdic. Both are non-nullable, so a NULL in
        /// either makes EF fail when it loads the row.
        /// </summary>
        public decimal an_fido { get; set; }
        public string an_scaden { get; set; }
        public string an_dummy { get; set; }
        public string an_stato { get; set; }
        public string an_kpccee2 { get; set; }
        public string an_kpccee { get; set; }
        public string an_flci { get; set; }
        public string an_unmis { get; set; }
        public string an_accperi { get; set; }
        public string an_note2 { get; set; }
        public string an_blocco { get; set; }
        public string an_email { get; set; }
        public string an_website { get; set; }
        public string an_rifricd { get; set; }
        public string an_rifrica { get; set; }
        public string an_usaem { get; set; }
        public string an_rating { get; set; }
        public string an_privacy { get; set; }
        public string an_status { get; set; }
        public string an_perfatt { get; set; }
        public string an_codnscol { get; set; }
        public string an_numdicp { get; set; }
        public decimal an_maxdic { get; set; }
        public string an_opnome { get; set; }
        public string an_gescon { get; set; }
        public string an_webuid { get; set; }
        public string an_webpwd { get; set; }
        public string an_codpcon { get; set; }
        public string an_persfg { get; set; }
        public string an_profes { get; set; }
        public string an_condom { get; set; }
        public string an_tpsogiva { get; set; }
        public string an_codcomu { get; set; }
        public string an_siglaric { get; set; }
        public string an_cognome { get; set; }
        public string an_nome { get; set; }
        public string an_codcomn { get; set; }
        public string an_nazion1 { get; set; }
        public string an_nazion2 { get; set; }
        public string an_cell { get; set; }
        public string an_titolo { get; set; }
        public string an_statofed { get; set; }
        public string an_sesso { get; set; }
        public string an_citnasc { get; set; }
        public string an_pronasc { get; set; }
        public string an_stanasc { get; set; }
        public string an_codfisest { get; set; }
        public string an_tipacq { get; set; }
        public string an_cksegno { get; set; }
        public string an_conprof { get; set; }
        public string an_contrsemp { get; set; }
        public string an_manrip { get; set; }
        public string an_colbil { get; set; }
        public string an_varirap { get; set; }
        public string an_cosvend { get; set; }
        public string an_soggresi { get; set; }
        public string an_omocodice { get; set; }
        public string an_estcodiso { get; set; }
        public string an_estpariva { get; set; }
        public string an_sosppr { get; set; }
        public string an_iban { get; set; }
        public string an_intragr { get; set; }
        public string an_opzgest { get; set; }
        public string an_libstr1 { get; set; }
        public string an_cin { get; set; }
        public string an_prefiban { get; set; }
        public string an_coddica { get; set; }
        public string an_coddicv { get; set; }
        public string an_privato { get; set; }
        public string an_trating { get; set; }
        public string an_codvfde { get; set; }
        /// <summary>
        /// an_hhaccisa, an_hhaccisaver, an_hhaccisa2 and an_hhaccisaver2 are independent strings:
        /// EF keeps no link between the two values of each pair.
        /// </summary>
        public string an_hhaccisa { get; set; }
        public string an_hhflpromo { get; set; }
        public string an_hhaccisaver { get; set; }
        public string an_hhaccisa2 { get; set; }
        public string an_hhaccisaver2 { get; set; }
        public string an_fldespdc { get; set; }
        public string an_latitud { get; set; }
        public string an_longitud { get; set; }
        public string an_ivainded { get; set; }
        public string an_swift { get; set; }
        public string an_tiporid { get; set; }
        public string an_idmandrid { get; set; }
        public string an_webvis { get; set; }
        /// <summary>
        /// These are the last columns mapped; EF neither reads nor writes any column of the table
        /// that has no property here.
        /// </summary>
        public string an_hhcertificatoesenzione { get; set; }
        public string an_hhufficiodestinazione { get; set; }
    }
}
