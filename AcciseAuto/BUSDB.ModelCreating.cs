/*
 * Tells Entity Framework (System.Data.Entity) how ten entity types map to database columns,
 * through the fluent DbModelBuilder API in BUSDB's model-building hook. For each type it marks ts
 * as fixed-length and declares the listed string properties non-Unicode. Where it lists decimal
 * properties, it gives them precision 19 and scale 4. It also defines the two relationships in
 * which movmag is the required dependent, one to artico and one to testmag, each with a composite
 * foreign key and cascade delete off. The resulting model governs parameter types, generated
 * schema and relationship handling for later queries and saves.
 */
namespace AcciseAuto
{
    using System.Data.Entity;
    using System.ComponentModel.DataAnnotations.Schema;
    using AcciseAuto.DataModel;
    
    public partial class BUSDB : DbContext
    {
        /// <summary>
        /// EF runs this override when it first builds the model for BUSDB and caches that model for
        /// the life of the application domain. So it does not run once per context instance, and an
        /// edit here takes effect only after a restart. Each modelBuilder.Entity&lt;T&gt;() call
        /// returns the same configuration object for T, so the many separate statements for one
        /// type add up instead of replacing each other. Where a setting here conflicts with a
        /// data-annotation attribute on an entity class, the fluent setting wins.
        /// </summary>
        protected override void OnModelCreating(DbModelBuilder modelBuilder)
        {
            // IsFixedLength exists only for string and byte-array properties, so ts is one of
            // those. It tells EF the column has a fixed width rather than a variable one. That
            // changes the store type EF uses for parameters when ts appears in a query or update,
            // and the column type if Code First generates the table. Each of the ten entity types
            // below opens with this same ts setting, so a type added later needs its own copy to
            // be mapped alike.
            modelBuilder.Entity<anagra>()
                .Property(e => e.ts)
                .IsFixedLength();

            // IsUnicode is defined only for string properties, so codditt is a string. EF treats
            // strings as Unicode by default, and false makes it use the non-Unicode store type:
            // varchar rather than nvarchar under SQL Server, for parameters and generated columns.
            // Left at the default against a varchar column, a filter such as codditt == value
            // would send an nvarchar parameter. That can make SQL Server convert the column side
            // and scan an index it could otherwise seek. codditt gets this same setting on every
            // type that configures it in this method.
            modelBuilder.Entity<anagra>()
                .Property(e => e.codditt)
                .IsUnicode(false);

            // Each anagra string property is configured in its own statement. One that is not
            // listed keeps EF's Unicode default, so a new varchar-backed property on anagra needs
            // a statement like this one before its parameters match the column type.
            modelBuilder.Entity<anagra>()
                .Property(e => e.an_tipo)
                .IsUnicode(false);

            // As a non-Unicode column, a value here can only keep characters that the column's
            // code page represents. With a varchar column on SQL Server, other characters are
            // typically replaced by a question mark when saved, so text read back may not equal
            // the text written.
            modelBuilder.Entity<anagra>()
                .Property(e => e.an_descr1)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_descr2)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_indir)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_cap)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_citta)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_prov)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_codfis)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_pariva)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_alleg)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_persf)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_partite)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_telef)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_faxtlx)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_contatt)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_banc1)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_banc2)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_rifriba)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_spinc)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_bolli)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_numdic)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_vuoti)
                .IsUnicode(false);

            // IsUnicode sets no length, and no HasMaxLength appears in this method. A string's
            // maximum length therefore comes from attributes on the entity class or else from EF's
            // convention, which for generated columns is the max-sized type.
            modelBuilder.Entity<anagra>()
                .Property(e => e.an_note)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_porto)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_fatt)
                .IsUnicode(false);

            // HasPrecision is available only for decimal properties, so an_fido is a decimal or
            // nullable decimal. Precision 19 with scale 4 means 19 digits in all, 4 of them after
            // the point, leaving 15 before it. So 123456789012345.6789 fits, but 1234567890123456
            // has sixteen integer digits and does not. Without this line EF would assume its
            // default of precision 18 and scale 2, and a value such as 10.1234 would be handled as
            // 10.12.
            modelBuilder.Entity<anagra>()
                .Property(e => e.an_fido)
                .HasPrecision(19, 4);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_scaden)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_dummy)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_stato)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_kpccee2)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_kpccee)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_flci)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_unmis)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_accperi)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_note2)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_blocco)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_email)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_website)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_rifricd)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_rifrica)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_usaem)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_rating)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_privacy)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_status)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_perfatt)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_codnscol)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_numdicp)
                .IsUnicode(false);

            // an_fido and an_maxdic are the only anagra properties given decimal facets here. A
            // decimal property of anagra that is not listed falls back to EF's default precision
            // 18 and scale 2, not to the 19/4 used in these two statements.
            modelBuilder.Entity<anagra>()
                .Property(e => e.an_maxdic)
                .HasPrecision(19, 4);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_opnome)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_gescon)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_webuid)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_webpwd)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_codpcon)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_persfg)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_profes)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_condom)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_tpsogiva)
                .IsUnicode(false);

            // an_codcomu, an_codfisest, an_statofed and an_stato have the same non-Unicode mapping
            // as destdiv's dd_codcomu, dd_codfisest, dd_statofed and dd_stato. A query comparing
            // the two entity types on these values therefore compares like store types.
            modelBuilder.Entity<anagra>()
                .Property(e => e.an_codcomu)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_siglaric)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_cognome)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_nome)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_codcomn)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_nazion1)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_nazion2)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_cell)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_titolo)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_statofed)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_sesso)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_citnasc)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_pronasc)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_stanasc)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_codfisest)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_tipacq)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_cksegno)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_conprof)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_contrsemp)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_manrip)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_colbil)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_varirap)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_cosvend)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_soggresi)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_omocodice)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_estcodiso)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_estpariva)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_sosppr)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_iban)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_intragr)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_opzgest)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_libstr1)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_cin)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_prefiban)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_coddica)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_coddicv)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_privato)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_trating)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_codvfde)
                .IsUnicode(false);

            // an_hhaccisa, an_hhaccisaver, an_hhaccisa2 and an_hhaccisaver2 are four independent
            // non-Unicode strings; EF links them in no way. destdiv's dd_hhaccisa and
            // dd_hhaccisaver get the same mapping, so comparisons across the two types stay
            // varchar to varchar.
            modelBuilder.Entity<anagra>()
                .Property(e => e.an_hhaccisa)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_hhflpromo)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_hhaccisaver)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_hhaccisa2)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_hhaccisaver2)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_fldespdc)
                .IsUnicode(false);

            // an_latitud and an_longitud are strings, since IsUnicode applies only to string
            // properties. Code that needs them as numbers has to parse them, and the result
            // depends on which decimal separator the stored text uses. destdiv configures
            // dd_latitud and dd_longitud the same way.
            modelBuilder.Entity<anagra>()
                .Property(e => e.an_latitud)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_longitud)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_ivainded)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_swift)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_tiporid)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_idmandrid)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_webvis)
                .IsUnicode(false);

            // These lambdas are checked by the compiler. Renaming an entity property with a
            // refactoring tool updates the matching line here, while removing one stops the build
            // at this file instead of failing later when the model is built.
            modelBuilder.Entity<anagra>()
                .Property(e => e.an_hhcertificatoesenzione)
                .IsUnicode(false);

            modelBuilder.Entity<anagra>()
                .Property(e => e.an_hhufficiodestinazione)
                .IsUnicode(false);

            // artico configuration starts here with the same fixed-length ts. Apart from ts, every
            // facet artico receives below is a non-Unicode string mapping: it gets no decimal
            // facets, and its only other setting is the relationship to movmag.
            modelBuilder.Entity<artico>()
                .Property(e => e.ts)
                .IsFixedLength();

            modelBuilder.Entity<artico>()
                .Property(e => e.codditt)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_codart)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_codalt)
                .IsUnicode(false);

            // ar_descr, ar_desint, ar_unmis, ar_ubicaz, ar_codnomc, ar_note and ar_opnome share
            // the non-Unicode mapping of movmag's mm_descr, mm_desint, mm_unmis, mm_ubicaz,
            // mm_codnomc, mm_note and mm_opnome. Text moved between an artico and its movmag rows
            // through these properties therefore meets the same character limits on both sides.
            modelBuilder.Entity<artico>()
                .Property(e => e.ar_descr)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_desint)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_tipo)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_unmis)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_unmis2)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_confez2)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_ubicaz)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_sostit)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_stalist)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_contriva)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_famprod)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_flricmar)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_gesvar)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_prevar)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_prorig)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_codnomc)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_paeorig)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_coddb)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_stainv)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_stasche)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_geslotti)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_inesaur)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_note)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_tipoopz)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_polriord)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_gescomm)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_sostituito)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_critico)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_codroot)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_codvar1)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_codvar2)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_codvar3)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_formula)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_gestmatr)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_umdapr)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_umintra2)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_tipokit)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_blocco)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_um4)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_umdapra)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_umpdapr)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_umpdapra)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_opnome)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_gif1)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_gif2)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_gescon)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_flmod)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_gesubic)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_gesfasi)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_makebuy)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_ripriord)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_perragg)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_gestser)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_tipitemcp3)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_cartric)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_cartcanas)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_cartcanol)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_ubicst)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_ubicpr)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_ubicri)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_ubicus)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_staeti)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_staetip)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_coddica)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_coddicv)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_codcla1)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_codcla2)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_codcla3)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_codcla4)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_tipscarlotx)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhtipoart)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhcodconf)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhvalorizz)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhstarmaf)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhtipovino)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhvuoto)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhstarimb)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhgruppouva)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhartsupero)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhzonadoc)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhalboiscrizione)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhtipovinificazione)
                .IsUnicode(false);

            // Member names in the lambda are case-sensitive and keep their mixed case, as in
            // ar_hhstampaDAA and ar_hhstarMCR. Unless an attribute or other mapping renames it, EF
            // maps each property to a column of the same name.
            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhstampaDAA)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhseriedocgini)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhseriedocgfin)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhstarMCR)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhmetodospu)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhnaturaspu)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhtaric)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhcadd)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_hhcpa)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_flgift)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_codcla5)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_consmrp)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_webvis)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_webusat)
                .IsUnicode(false);

            modelBuilder.Entity<artico>()
                .Property(e => e.ar_webvend)
                .IsUnicode(false);

            // Declares artico as the principal and movmag as a required dependent: each movmag
            // must reference an artico, and artico.movmags and movmag.artico are the two ends of
            // one relationship. The foreign key is the pair (codditt, mm_codart), which EF matches
            // to artico's key by position. So that key must have two parts of matching types in
            // the same order. WillCascadeOnDelete(false) keeps EF from deleting dependent movmag
            // rows with their artico and from emitting a cascading constraint when it generates
            // the schema. movmag rows still referencing an artico have to be removed or repointed
            // before it is deleted.
            modelBuilder.Entity<artico>()
                .HasMany(e => e.movmags)
                .WithRequired(e => e.artico)
                .HasForeignKey(e => new { e.codditt, e.mm_codart })
                .WillCascadeOnDelete(false);

            // destdiv receives only the fixed-length ts and non-Unicode strings here, with no
            // decimal facets and no relationship. Its dd_codfis, dd_pariva, dd_telef and dd_email
            // share the mapping of anagra's an_codfis, an_pariva, an_telef and an_email, so values
            // moved between the two keep the same character range.
            modelBuilder.Entity<destdiv>()
                .Property(e => e.ts)
                .IsFixedLength();

            modelBuilder.Entity<destdiv>()
                .Property(e => e.codditt)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_nomdest)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_inddest)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_capdest)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_locdest)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_prodest)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_turno)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_telef)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_codfis)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_pariva)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_faxtlx)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_email)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_usaem)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_nomdest2)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_stato)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_note)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_codcomu)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_codfisest)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_statofed)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_hhaccisa)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_hhaccisaver)
                .IsUnicode(false);

            // dd_latitud and dd_longitud are strings, as on anagra, so numeric use has to parse
            // them just as with an_latitud.
            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_latitud)
                .IsUnicode(false);

            modelBuilder.Entity<destdiv>()
                .Property(e => e.dd_longitud)
                .IsUnicode(false);

            // movmag is the dependent of both relationships in this method, to artico and to
            // testmag. Its codditt property is the first member of both composite foreign keys. So
            // the one codditt value on a movmag row is the first key part EF uses to resolve both
            // its artico and its testmag, and changing it affects both links at once.
            modelBuilder.Entity<movmag>()
                .Property(e => e.ts)
                .IsFixedLength();

            modelBuilder.Entity<movmag>()
                .Property(e => e.codditt)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_tipork)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_serie)
                .IsUnicode(false);

            // mm_codart is the second member of the foreign key to artico configured above. EF
            // requires the foreign key properties to match the types of artico's key properties in
            // order. Being non-Unicode, mm_codart is sent as a varchar-style parameter when movmag
            // rows are filtered by it.
            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_codart)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_unmis)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_descr)
                .IsUnicode(false);

            // mm_prezzo and every other movmag decimal below get 19/4 facets. A C# decimal can
            // carry far more fractional digits than the column. For example, 2.50 × 1.33333 gives
            // 3.333325 in memory, but only four places, 3.3333, can be stored. An entity reread
            // after SaveChanges may therefore differ from the instance that was saved.
            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_prezzo)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_preziva)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_prezvalc)
                .HasPrecision(19, 4);

            // mm_flelab, mm_flcom and mm_flstat are strings, not booleans, because IsUnicode
            // applies only to strings. LINQ conditions on them compare against string values, sent
            // as non-Unicode parameters.
            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_flelab)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_flcom)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_flstat)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_ortipo)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_orserie)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_salcon)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_matric)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_stasino)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_prelist)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_codnomc)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_valstat)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_proorig)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_codcfam)
                .IsUnicode(false);

            // mm_subcommeca and mm_codcfam have the same non-Unicode mapping as testmag's
            // tm_subcommeca and tm_codcfam, so comparing a movmag with its testmag on these values
            // compares like types.
            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_subcommeca)
                .IsUnicode(false);

            // Totals computed by the database over stored movmag values use the four-place
            // figures. Totals computed in C# over entities not yet saved use the unrounded
            // in-memory ones, so the two can differ in the fourth decimal place.
            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_valore)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_valdisimp)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_desint)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_vprovv)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_vprovv2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_ump)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_note)
                .IsUnicode(false);

            // HasPrecision applies only to decimal properties, so mm_numpac is a decimal rather
            // than an integer type. With scale 4 it can hold up to four fractional digits, and
            // code treating it as a whole number has to convert it explicitly.
            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_numpac)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_prtipo)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_prserie)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_cltipo)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_clserie)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_nptipo)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_npserie)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_npvaldis)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_npsalcon)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_nprflevas)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_nprvalore)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_flkit)
                .IsUnicode(false);

            // Several movmag decimals come in pairs whose second name adds a trailing v:
            // mm_preziva/mm_prezivav, mm_valore/mm_valorev, mm_valdisimp/mm_valdisimpv,
            // mm_numpac/mm_numpacv, mm_npvaldis/mm_npvaldisv and mm_nprvalore/mm_nprvalorev. Each
            // pair gets identical 19/4 facets, so copying a value from one member of a pair to the
            // other loses nothing in the stored column.
            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_prezivav)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_valorev)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_valdisimpv)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_numpacv)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_npvaldisv)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_nprvalorev)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_costorel)
                .HasPrecision(19, 4);

            // The movmag tipo/serie pairs (mm_ortipo/mm_orserie, mm_prtipo/mm_prserie,
            // mm_cltipo/mm_clserie, mm_nptipo/mm_npserie, mm_actipo/mm_acserie,
            // mm_cctipo/mm_ccserie, mm_cvtipo/mm_cvserie) are all non-Unicode. So are mm_tipork
            // and mm_serie, which belong to the foreign key to testmag. Comparing any of them with
            // each other in a query therefore stays varchar to varchar.
            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_actipo)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_acserie)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_cctipo)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_ccserie)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_numpex)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_flprznet)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_flforf)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_umprz)
                .IsUnicode(false);

            // mm_przp, mm_przpval and mm_przpiva share the facets of mm_prezzo, mm_prezvalc and
            // mm_preziva, so moving values among them keeps all four decimal places.
            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_przp)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_przpval)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_przpiva)
                .HasPrecision(19, 4);

            // The salcon properties (mm_salcon, mm_npsalcon, mm_pmsalcon) are strings, while the
            // valdis ones (mm_npvaldis, mm_pmvaldis) are decimals, despite their parallel naming.
            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_pmsalcon)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_pmvaldis)
                .HasPrecision(19, 4);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_ubicaz)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_tctaglia)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_codrepc)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_opnome)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_cvtipo)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_cvserie)
                .IsUnicode(false);

            // mm_hhstarmaf and mm_hhstarimb share the non-Unicode mapping of artico's ar_hhstarmaf
            // and ar_hhstarimb, so a query relating movmag to artico on those values compares like
            // types.
            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhdescont)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhdisbase)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhstarmaf)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhstarimb)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhstarmaf2)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhcuvee)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhstarfriz)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhstarspum)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhstarmcr)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhnatcolli)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhmanip)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhzonavit)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhparmcr)
                .IsUnicode(false);

            modelBuilder.Entity<movmag>()
                .Property(e => e.mm_hhstarvin)
                .IsUnicode(false);

            // TABHHAL opens with the fixed-length ts and three non-Unicode strings: codditt,
            // tb_codstat and tb_desstat. Every property configured after them is a decimal with
            // precision 19 and scale 4.
            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.ts)
                .IsFixedLength();

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.codditt)
                .IsUnicode(false);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_codstat)
                .IsUnicode(false);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_desstat)
                .IsUnicode(false);

            // The decimals come in four families, tb_alvt, tb_alvs, tb_alet and tb_alpi. Each
            // family has an unnumbered property plus sixteen numbered ones, 1 to 16, giving 68
            // decimal properties with identical facets. EF treats each as an independent column;
            // nothing in the mapping groups the numbered members.
            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt1)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt3)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt4)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt5)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt6)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt7)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt8)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt9)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt10)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt11)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt12)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt13)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt14)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt15)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvt16)
                .HasPrecision(19, 4);

            // The numbered tb_alvs members come after all of tb_alvt's, while the unnumbered
            // tb_alvs sits next to tb_alvt. Statement order does not change the model here, since
            // each statement configures a different property.
            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs1)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs3)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs4)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs5)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs6)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs7)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs8)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs9)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs10)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs11)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs12)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs13)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs14)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs15)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alvs16)
                .HasPrecision(19, 4);

            // Like the two families above, tb_alet and tb_alpi hold at most 15 digits before the
            // point and 4 after. A value with a fifth decimal, such as 0.12345, cannot be stored
            // exactly and comes back with four places.
            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet1)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet3)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet4)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet5)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet6)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet7)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet8)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet9)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet10)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet11)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet12)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet13)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet14)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet15)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alet16)
                .HasPrecision(19, 4);

            // A seventeenth member of any family would need its own statement here. Without one it
            // would get EF's default precision 18 and scale 2 rather than 19/4.
            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi1)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi3)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi4)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi5)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi6)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi7)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi8)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi9)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi10)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi11)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi12)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi13)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi14)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi15)
                .HasPrecision(19, 4);

            modelBuilder.Entity<TABHHAL>()
                .Property(e => e.tb_alpi16)
                .HasPrecision(19, 4);

            // tabstat configures ts and then only non-Unicode strings, starting with tb_codstat.
            // tb_codstat and tb_desstat carry the same mapping here as on TABHHAL, so comparing or
            // joining the two types on those values compares like store types.
            modelBuilder.Entity<tabstat>()
                .Property(e => e.ts)
                .IsFixedLength();

            modelBuilder.Entity<tabstat>()
                .Property(e => e.tb_codstat)
                .IsUnicode(false);

            modelBuilder.Entity<tabstat>()
                .Property(e => e.tb_desstat)
                .IsUnicode(false);

            modelBuilder.Entity<tabstat>()
                .Property(e => e.tb_siglacee)
                .IsUnicode(false);

            modelBuilder.Entity<tabstat>()
                .Property(e => e.tb_ue)
                .IsUnicode(false);

            modelBuilder.Entity<tabstat>()
                .Property(e => e.tb_siglaiso)
                .IsUnicode(false);

            modelBuilder.Entity<tabstat>()
                .Property(e => e.tb_codpercf)
                .IsUnicode(false);

            modelBuilder.Entity<tabstat>()
                .Property(e => e.tb_codnaz)
                .IsUnicode(false);

            modelBuilder.Entity<tabstat>()
                .Property(e => e.tb_soppresso)
                .IsUnicode(false);

            // tabvett, like destdiv and tabhhvi, receives only the fixed-length ts and non-Unicode
            // strings, with no decimal facets and no relationship.
            modelBuilder.Entity<tabvett>()
                .Property(e => e.ts)
                .IsFixedLength();

            modelBuilder.Entity<tabvett>()
                .Property(e => e.codditt)
                .IsUnicode(false);

            modelBuilder.Entity<tabvett>()
                .Property(e => e.tb_desvett)
                .IsUnicode(false);

            modelBuilder.Entity<tabvett>()
                .Property(e => e.tb_desvet2)
                .IsUnicode(false);

            modelBuilder.Entity<tabvett>()
                .Property(e => e.tb_ntelef)
                .IsUnicode(false);

            modelBuilder.Entity<tabvett>()
                .Property(e => e.tb_nfax)
                .IsUnicode(false);

            modelBuilder.Entity<tabvett>()
                .Property(e => e.tb_vettemail)
                .IsUnicode(false);

            modelBuilder.Entity<tabvett>()
                .Property(e => e.tb_iscralb)
                .IsUnicode(false);

            // TESTHHDAA is configured only with ts and non-Unicode strings. Every property after
            // codditt has a tm_hh prefix, and none of them gets decimal facets.
            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.ts)
                .IsFixedLength();

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.codditt)
                .IsUnicode(false);

            // tm_hhtipork and tm_hhserie have the same non-Unicode mapping as testmag's tm_tipork
            // and tm_serie. A query matching the two types on these values would compare varchar
            // with varchar.
            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhtipork)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhserie)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhnumdaa)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhalffat)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhcons1)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhcons2)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhcons3)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhdurata)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhfirma)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhcittasped)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhaltridati)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhnumeroarc)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhumtrasporto)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhtrasportopiva)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhtrasportodenominazione)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhtrasportoindirizzo)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhtrasportoncivico)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhtrasportocap)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhtrasportocitta)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhtrasportolingua)
                .IsUnicode(false);

            modelBuilder.Entity<TESTHHDAA>()
                .Property(e => e.tm_hhtrasportotarga)
                .IsUnicode(false);

            // testmag is the principal of the second relationship, to movmag, and mixes
            // non-Unicode strings with many 19/4 decimals. Its numbered groups run from 1 to 8:
            // tm_imponib, tm_imposta, tm_flagiva, tm_imponibv, tm_impostav, tm_impsca and
            // tm_impscav. Each group is configured member by member.
            modelBuilder.Entity<testmag>()
                .Property(e => e.ts)
                .IsFixedLength();

            modelBuilder.Entity<testmag>()
                .Property(e => e.codditt)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_tipork)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_serie)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_riferim)
                .IsUnicode(false);

            // tm_flfatt and the other tm_fl properties are strings. This includes tm_flspinc and
            // tm_flbolli, although tm_speinc and tm_bolli beside them are decimals.
            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flfatt)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_alffat)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_codport)
                .IsUnicode(false);

            // tm_bolli is a decimal here, while anagra's an_bolli is configured as a non-Unicode
            // string. The two cannot be assigned to each other without a conversion even though
            // their stems match. tm_porto, by contrast, is a string like an_porto.
            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_bolli)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_speinc)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_speacc)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_speaccv)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_scorpo)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_acuradi)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_aspetto)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flprov)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impprov)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totprov)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flcont)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totdoc)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_pagato)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_abbuono)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totomag)
                .HasPrecision(19, 4);

            // tm_imponib_1 to tm_imponib_8 share the index range 1 to 8 with tm_imposta and
            // tm_flagiva; the first two groups are decimals and the third strings. Each member is
            // a separate column to EF, so code handling a group reads each numbered property by
            // name.
            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponib_1)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponib_2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponib_3)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponib_4)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponib_5)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponib_6)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponib_7)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponib_8)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imposta_1)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imposta_2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imposta_3)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imposta_4)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imposta_5)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imposta_6)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imposta_7)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imposta_8)
                .HasPrecision(19, 4);

            // tm_flagiva_1 to _8 are strings, so unlike the neighbouring decimal groups they carry
            // no scale. A value compared against them in a query is sent as a non-Unicode string
            // parameter.
            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flagiva_1)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flagiva_2)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flagiva_3)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flagiva_4)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flagiva_5)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flagiva_6)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flagiva_7)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flagiva_8)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_alfpar)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_porto)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flspinc)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flbolli)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_proforma)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flscdb)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impvuopr)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impvuore)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_fleleff)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flelvuo)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totprov2)
                .HasPrecision(19, 4);

            // tm_imponibv and tm_impostav repeat the 1-to-8 groups of tm_imponib and tm_imposta
            // with a trailing v and identical 19/4 facets. The same holds for tm_totdocv,
            // tm_totlordov, tm_totmercev, tm_bolliv, tm_speincv, tm_pagatov, tm_abbuonov,
            // tm_totomagv and tm_speaccv against their counterparts without the v.
            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponibv_1)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponibv_2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponibv_3)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponibv_4)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponibv_5)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponibv_6)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponibv_7)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_imponibv_8)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impostav_1)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impostav_2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impostav_3)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impostav_4)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impostav_5)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impostav_6)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impostav_7)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impostav_8)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totdocv)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_note)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totlordo)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totmerce)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totlordov)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totmercev)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_tiporkfat)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_subcommeca)
                .IsUnicode(false);

            // Only members 1 to 5 of tm_impsca are configured in this run. Members 6 to 8 follow
            // further down, next to tm_impscav_6 to _8.
            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impsca_1)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impsca_2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impsca_3)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impsca_4)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impsca_5)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_vistato)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_banc1)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_banc2)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_flevas)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_bolliv)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_speincv)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_pagatov)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_abbuonov)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totomagv)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impscav_1)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impscav_2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impscav_3)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impscav_4)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impscav_5)
                .HasPrecision(19, 4);

            // tm_andescr1 through tm_ancodfis use the same non-Unicode mapping as anagra's
            // an_descr1, an_descr2, an_indir, an_cap, an_citta, an_prov and an_codfis. Text moved
            // between an anagra and these testmag properties meets the same character limits on
            // both sides.
            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_andescr1)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_andescr2)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_anindir)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_ancap)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_ancitta)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_anprov)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_ancodfis)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_fattsep)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totriemrf)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totriemrfv)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_salriemrf)
                .IsUnicode(false);

            // tm_totacceva and tm_totriemrf are decimals, while tm_salacceva and tm_salriemrf are
            // non-Unicode strings; despite their shared stems, the types differ.
            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totacceva)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_totaccevav)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_salacceva)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_speimb)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_speimbv)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_diffda)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_diffiva)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_cosdog)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_costrasp)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_cosvar1)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_cosvar2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_cosvar3)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_opnome)
                .IsUnicode(false);

            // tm_impscav_6 to _8 and tm_impsca_6 to _8 are configured here, apart from their
            // members 1 to 5 above. Each statement sets a different property, so where they sit
            // does not change the model, and all sixteen members get the same 19/4 facets.
            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impscav_6)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impscav_7)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impscav_8)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impsca_6)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impsca_7)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_impsca_8)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_autpag)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_codcfam)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_pagato2)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_resto)
                .HasPrecision(19, 4);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_intra)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_codmodi)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_coderog)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_paepag)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_intrarettif)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_hhdaa)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_hhstaracc)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_hhevasione)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_hhDA)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_hhDAMezzo)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_hhDATarga)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_hhDACond)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_hhDAIndir)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_hhCMRNumero)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_hhCMRMotrice)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_hhCMRRimorchio)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_alfpro)
                .IsUnicode(false);

            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_alfpro2)
                .IsUnicode(false);

            // tm_opnome and tm_opcreaz share the non-Unicode mapping used for an_opnome, ar_opnome
            // and mm_opnome, so these values compare as like types across the four entity types.
            modelBuilder.Entity<testmag>()
                .Property(e => e.tm_opcreaz)
                .IsUnicode(false);

            // Declares testmag as principal and movmag as required dependent through a five-part
            // foreign key: codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc. EF pairs these with
            // testmag's key properties by position, so the anonymous type's member order must
            // follow the key's order. Reordering them would pair, say, mm_anno with the wrong key
            // part, which either fails model building on a type mismatch or links rows wrongly. As
            // with artico, cascade delete is off, so a testmag's movmag rows are not removed with
            // it.
            modelBuilder.Entity<testmag>()
                .HasMany(e => e.movmags)
                .WithRequired(e => e.testmag)
                .HasForeignKey(e => new { e.codditt, e.mm_tipork, e.mm_anno, e.mm_serie, e.mm_numdoc })
                .WillCascadeOnDelete(false);

            // tabhhvi, the last type configured, gets the fixed-length ts and non-Unicode strings
            // only, with no decimal facets or relationships.
            modelBuilder.Entity<tabhhvi>()
                .Property(e => e.ts)
                .IsFixedLength();

            modelBuilder.Entity<tabhhvi>()
                .Property(e => e.codditt)
                .IsUnicode(false);

            modelBuilder.Entity<tabhhvi>()
                .Property(e => e.tb_deshhvi)
                .IsUnicode(false);

            modelBuilder.Entity<tabhhvi>()
                .Property(e => e.tb_descr2)
                .IsUnicode(false);

            modelBuilder.Entity<tabhhvi>()
                .Property(e => e.tb_codesteso)
                .IsUnicode(false);

            modelBuilder.Entity<tabhhvi>()
                .Property(e => e.tb_obsoleto)
                .IsUnicode(false);
        }
    }
}
