-- Schema of the SQLite database of the host stand-in (stubs/Host/HostDb.vb creates the
-- database file from it when missing): every table and column that the project's SQL and
-- data-bound forms name, types from their use, plus the host's own settings (REGPROP) and
-- numbering (TABNUMA) tables.

CREATE TABLE anagra (
    codditt varchar(12),
    an_conto int,
    an_abi varchar(255),
    an_accperi varchar(255),
    an_agente varchar(255),
    an_alleg varchar(255),
    an_banc1 varchar(255),
    an_banc2 varchar(255),
    an_blocco varchar(255),
    an_bolli varchar(255),
    an_cab varchar(255),
    an_cap varchar(255),
    an_cell varchar(255),
    an_cin varchar(255),
    an_citnasc varchar(255),
    an_citta varchar(255),
    an_cksegno varchar(255),
    an_codbanc varchar(255),
    an_codcomn varchar(255),
    an_codcomu varchar(255),
    an_coddica varchar(255),
    an_coddicv varchar(255),
    an_codese varchar(255),
    an_codfis varchar(255),
    an_codfisest varchar(255),
    an_codnscol varchar(255),
    an_codntra varchar(255),
    an_codpag varchar(255),
    an_codpcon varchar(255),
    an_codvfde varchar(255),
    an_cognome varchar(255),
    an_colbil varchar(255),
    an_condom varchar(255),
    an_conprof varchar(255),
    an_contatt varchar(255),
    an_contrsemp varchar(255),
    an_cosvend varchar(255),
    an_descr1 varchar(255),
    an_descr2 varchar(255),
    an_dindir varchar(255),
    an_dummy varchar(255),
    an_email varchar(255),
    an_estcodiso varchar(255),
    an_estpariva varchar(255),
    an_fatt varchar(255),
    an_faxtlx varchar(255),
    an_fido decimal(19,4),
    an_flci varchar(255),
    an_fldespdc varchar(255),
    an_gescon varchar(255),
    an_hhaccisa varchar(255),
    an_hhaccisa2 varchar(255),
    an_hhaccisaver varchar(255),
    an_hhaccisaver2 varchar(255),
    an_hhcertificatoesenzione varchar(255),
    an_hhflpromo varchar(255),
    an_hhtipodestinazione varchar(255),
    an_hhufficiodestinazione varchar(255),
    an_iban varchar(255),
    an_idmandrid varchar(255),
    an_indir varchar(255),
    an_intragr varchar(255),
    an_ivainded varchar(255),
    an_kpccee varchar(255),
    an_kpccee2 varchar(255),
    an_latitud varchar(255),
    an_libstr1 varchar(255),
    an_listino varchar(255),
    an_longitud varchar(255),
    an_manrip varchar(255),
    an_maxdic decimal(19,4),
    an_nazion1 varchar(255),
    an_nazion2 varchar(255),
    an_nome varchar(255),
    an_note varchar(255),
    an_note2 varchar(255),
    an_numdic varchar(255),
    an_numdicp varchar(255),
    an_omocodice varchar(255),
    an_opnome varchar(255),
    an_opzgest varchar(255),
    an_pariva varchar(255),
    an_partite varchar(255),
    an_perfatt varchar(255),
    an_persf varchar(255),
    an_persfg varchar(255),
    an_porto varchar(255),
    an_prefiban varchar(255),
    an_privacy varchar(255),
    an_privato varchar(255),
    an_profes varchar(255),
    an_pronasc varchar(255),
    an_prov varchar(255),
    an_rating varchar(255),
    an_rifriba varchar(255),
    an_rifrica varchar(255),
    an_rifricd varchar(255),
    an_scaden varchar(255),
    an_sesso varchar(255),
    an_siglaric varchar(255),
    an_soggresi varchar(255),
    an_sosppr varchar(255),
    an_spinc varchar(255),
    an_stanasc varchar(255),
    an_stato varchar(255),
    an_statofed varchar(255),
    an_status varchar(255),
    an_swift varchar(255),
    an_telef varchar(255),
    an_tipacq varchar(255),
    an_tipo varchar(255),
    an_tiporid varchar(255),
    an_titolo varchar(255),
    an_tpsogiva varchar(255),
    an_trating varchar(255),
    an_unmis varchar(255),
    an_usaem varchar(255),
    an_valuta varchar(255),
    an_varirap varchar(255),
    an_vuoti varchar(255),
    an_webpwd varchar(255),
    an_website varchar(255),
    an_webuid varchar(255),
    an_webvis varchar(255),
    PRIMARY KEY (codditt, an_conto)
);
CREATE TABLE analotti (
    codditt varchar(12),
    alo_codart varchar(255),
    alo_lotto int,
    alo_codalf varchar(18),
    alo_codlotx varchar(255),
    alo_codpqua varchar(255),
    alo_descr varchar(40),
    alo_descr2 varchar(40),
    alo_dtcarbus datetime,
    alo_dtlibera datetime,
    alo_dtprep datetime,
    alo_dtscad datetime,
    alo_hhdatacertdop datetime,
    alo_hhnumcertdop varchar(255),
    alo_hhnumfincontr varchar(255),
    alo_hhnuminicontr varchar(255),
    alo_hhseriecontr varchar(255),
    alo_lottox varchar(50),
    alo_nazorig varchar(3),
    alo_nazprov varchar(3),
    alo_note varchar(0),
    alo_note2 varchar(255),
    alo_ultagg datetime,
    PRIMARY KEY (codditt, alo_codart, alo_lotto)
);
CREATE TABLE artdef (
    codditt varchar(12),
    ad_codart varchar(50),
    ad_magaz int,
    ad_esist decimal(19,4)
);
CREATE TABLE artdefx (
    codditt varchar(12),
    adx_codart varchar(50),
    adx_esist decimal(19,4)
);
CREATE TABLE artico (
    codditt varchar(12),
    ar_codart varchar(18),
    ar_anno smallint,
    ar_areacm3 int,
    ar_blocco varchar(1),
    ar_cartcanas varchar(18),
    ar_cartcanol varchar(18),
    ar_cartric varchar(18),
    ar_catlifo smallint,
    ar_claprov smallint,
    ar_clascon smallint,
    ar_codalt varchar(18),
    ar_codappr smallint,
    ar_codcla1 varchar(5),
    ar_codcla2 varchar(5),
    ar_codcla3 varchar(5),
    ar_codcla4 varchar(5),
    ar_codcla5 varchar(5),
    ar_coddb varchar(18),
    ar_coddica varchar(12),
    ar_coddicv varchar(12),
    ar_codgrlo int,
    ar_codimba smallint,
    ar_codiva smallint,
    ar_codmarc smallint,
    ar_codnomc varchar(10),
    ar_codpdon smallint,
    ar_codroot varchar(12),
    ar_codseat smallint,
    ar_codstag smallint,
    ar_codtagl smallint,
    ar_codtcdc smallint,
    ar_codtipa smallint,
    ar_codtlox smallint,
    ar_codvar1 varchar(8),
    ar_codvar2 varchar(8),
    ar_codvar3 varchar(8),
    ar_codvuo smallint,
    ar_confez2 varchar(3),
    ar_consmrp varchar(1),
    ar_contriva varchar(3),
    ar_controa smallint,
    ar_controp smallint,
    ar_contros smallint,
    ar_conver float,
    ar_converp float,
    ar_critico varchar(1),
    ar_datins datetime,
    ar_descr varchar(40),
    ar_desint varchar(40),
    ar_dtorgif1 datetime,
    ar_dtorgif2 datetime,
    ar_famprod varchar(4),
    ar_fcorrlt float,
    ar_flgift varchar(1),
    ar_flmod varchar(20),
    ar_flricmar varchar(1),
    ar_formula varchar(255),
    ar_forn int,
    ar_forn2 int,
    ar_fpfence smallint,
    ar_garacq smallint,
    ar_garven smallint,
    ar_gescomm varchar(1),
    ar_gescon varchar(1),
    ar_gesfasi varchar(1),
    ar_geslotti varchar(1),
    ar_gestmatr varchar(1),
    ar_gestser varchar(1),
    ar_gesubic varchar(1),
    ar_gesvar varchar(1),
    ar_ggant smallint,
    ar_ggpost smallint,
    ar_ggragg smallint,
    ar_ggrior smallint,
    ar_gif1 varchar(50),
    ar_gif2 varchar(50),
    ar_gruppo smallint,
    ar_hhalboiscrizione varchar(2),
    ar_hhaltrevarieta varchar(255),
    ar_hhannata smallint,
    ar_hhartsupero varchar(18),
    ar_hhattocert varchar(255),
    ar_hhcadd varchar(4),
    ar_hhchiavetelematico varchar(255),
    ar_hhcodbiologico varchar(255),
    ar_hhcodcategoria varchar(255),
    ar_hhcodclassificazione varchar(255),
    ar_hhcodcolore varchar(255),
    ar_hhcodcols smallint,
    ar_hhcodconf varchar(10),
    ar_hhcodcont smallint,
    ar_hhcoddenom smallint,
    ar_hhcoddopigp varchar(255),
    ar_hhcodebacchus varchar(255),
    ar_hhcodpartita varchar(255),
    ar_hhcodregione smallint,
    ar_hhcodsottozona varchar(255),
    ar_hhcodstatofisico varchar(255),
    ar_hhcodtenorezucchero varchar(255),
    ar_hhcodvigna varchar(255),
    ar_hhcodviti smallint,
    ar_hhcodzonaviticola varchar(255),
    ar_hhcpa varchar(4),
    ar_hhdatacertdop datetime,
    ar_hhgginvecchiam varchar(255),
    ar_hhgradacid varchar(255),
    ar_hhgradalc float,
    ar_hhgradalcpot float,
    ar_hhgradalctot varchar(255),
    ar_hhgradomin float,
    ar_hhgruppouva varchar(1),
    ar_hhidtelematico varchar(255),
    ar_hhlitri float,
    ar_hhmassavolumica decimal(19,4),
    ar_hhmetodope varchar(255),
    ar_hhmetodospu varchar(20),
    ar_hhnaturaspu varchar(20),
    ar_hhnumcertdop varchar(255),
    ar_hhnumerodocgfin float,
    ar_hhnumerodocgini float,
    ar_hhorigineuve varchar(255),
    ar_hhpercannata decimal(19,4),
    ar_hhpercigp decimal(19,4),
    ar_hhpercsupdoc smallint,
    ar_hhprovenienza varchar(255),
    ar_hhresa int,
    ar_hhseriedocgfin varchar(5),
    ar_hhseriedocgini varchar(5),
    ar_hhstampadaa varchar(1),
    ar_hhstarimb varchar(1),
    ar_hhstarmaf varchar(1),
    ar_hhstarmcr varchar(1),
    ar_hhtaric varchar(2),
    ar_hhtipoart varchar(1),
    ar_hhtipovinificazione varchar(1),
    ar_hhtipovino varchar(1),
    ar_hhtrattamento varchar(255),
    ar_hhvalorizz varchar(1),
    ar_hhvuoto varchar(1),
    ar_hhzonadoc varchar(4),
    ar_indrot float,
    ar_inesaur varchar(1),
    ar_livmindb smallint,
    ar_magnoconf smallint,
    ar_magprod smallint,
    ar_magstock smallint,
    ar_magvend smallint,
    ar_makebuy varchar(1),
    ar_maxlotto float,
    ar_minord float,
    ar_misura1 float,
    ar_misura2 float,
    ar_misura3 float,
    ar_note varchar(255),
    ar_numecr smallint,
    ar_nummisure smallint,
    ar_opnome varchar(20),
    ar_oragg int,
    ar_orins int,
    ar_paeorig varchar(3),
    ar_percvst float,
    ar_perqta float,
    ar_perragg varchar(1),
    ar_pesoca float,
    ar_pesolor float,
    ar_pesonet float,
    ar_polriord varchar(1),
    ar_prevar varchar(1),
    ar_prorig varchar(2),
    ar_qtacon2 float,
    ar_reparto smallint,
    ar_ricar1 float,
    ar_ricar2 float,
    ar_ripriord varchar(1),
    ar_rrfence smallint,
    ar_scomax float,
    ar_scomin float,
    ar_scominpk float,
    ar_scosic float,
    ar_sostit varchar(18),
    ar_sostituito varchar(18),
    ar_sotgru smallint,
    ar_staeti varchar(1),
    ar_staetip varchar(1),
    ar_stainv varchar(1),
    ar_stalist varchar(1),
    ar_stasche varchar(1),
    ar_sublotto float,
    ar_tipitemcp3 varchar(1),
    ar_tipo varchar(1),
    ar_tipokit varchar(1),
    ar_tipoopz varchar(1),
    ar_tipprom smallint,
    ar_tipscarlotx varchar(1),
    ar_ubicaz varchar(18),
    ar_ubicpr varchar(18),
    ar_ubicri varchar(18),
    ar_ubicst varchar(18),
    ar_ubicus varchar(18),
    ar_ultagg datetime,
    ar_ultfase smallint,
    ar_um4 varchar(3),
    ar_umdapr varchar(1),
    ar_umdapra varchar(1),
    ar_umintra2 varchar(1),
    ar_umpdapr varchar(1),
    ar_umpdapra varchar(1),
    ar_unmis varchar(3),
    ar_unmis2 varchar(3),
    ar_verdb smallint,
    ar_volume float,
    ar_webusat varchar(1),
    ar_webvend varchar(1),
    ar_webvis varchar(1),
    ar_xcheck10 varchar(255),
    PRIMARY KEY (codditt, ar_codart)
);
CREATE TABLE aziende (
    az_adoconnect varchar(255)
);
CREATE TABLE barcode (
    codditt varchar(12),
    bc_codart varchar(255),
    bc_code varchar(255),
    bc_tipo varchar(255)
);
CREATE TABLE codarfo (
    codditt varchar(12),
    caf_codarfo varchar(255),
    caf_codart varchar(255),
    caf_conto int
);
CREATE TABLE comuni (
    co_codistat varchar(255),
    co_denom varchar(255)
);
CREATE TABLE destdiv (
    codditt varchar(12),
    dd_conto int,
    dd_coddest int,
    dd_agente smallint,
    dd_agente2 smallint,
    dd_capdest varchar(9),
    dd_codcomu varchar(5),
    dd_codeori varchar(255),
    dd_codfis varchar(16),
    dd_codfisest varchar(25),
    dd_codlead int,
    dd_codzona smallint,
    dd_email varchar(100),
    dd_faxtlx varchar(18),
    dd_hhaccisa varchar(20),
    dd_hhaccisadata datetime,
    dd_hhaccisaver varchar(1),
    dd_inddest varchar(70),
    dd_latitud varchar(15),
    dd_listino smallint,
    dd_locdest varchar(50),
    dd_longitud varchar(15),
    dd_nomdest varchar(50),
    dd_nomdest2 varchar(128),
    dd_note varchar(255),
    dd_pariva varchar(11),
    dd_prodest varchar(2),
    dd_stato varchar(3),
    dd_statofed varchar(30),
    dd_telef varchar(18),
    dd_turno varchar(15),
    dd_usaem varchar(1),
    dd_vett smallint,
    dd_vett2 smallint,
    PRIMARY KEY (codditt, dd_conto, dd_coddest)
);
CREATE TABLE hhcapitalesociale (
    codditt varchar(12),
    cs_anno int,
    cs_codsc varchar(255),
    cs_conto int,
    cs_eurokg decimal(19,4),
    cs_kg decimal(19,4),
    cs_quota decimal(19,4)
);
CREATE TABLE hhnotec (
    codditt varchar(12),
    tb_conto int,
    tb_datanota datetime,
    tb_desconto varchar(255),
    tb_testo varchar(255)
);
CREATE TABLE hhpenalita (
    codditt varchar(12),
    pe_anno int,
    pe_conto int,
    pe_importopenale decimal(19,4)
);
CREATE TABLE hhprzgrado (
    codditt varchar(12),
    gp_a decimal(19,4),
    gp_acconto varchar(255),
    gp_anno int,
    gp_codart varchar(255),
    gp_da decimal(19,4),
    gp_descr varchar(0),
    gp_prezzo decimal(19,4),
    gp_qualita varchar(255)
);
CREATE TABLE hhtestatafatture (
    ID integer PRIMARY KEY,
    codditt varchar(12),
    ft_acconto varchar(255),
    ft_acconto1 decimal(19,4),
    ft_acconto2 decimal(19,4),
    ft_acconto3 decimal(19,4),
    ft_acconto4 decimal(19,4),
    ft_aliquota decimal(19,4),
    ft_anno int,
    ft_assegno varchar(25) DEFAULT '0',
    ft_capitalesociale decimal(19,4),
    ft_codana int,
    ft_codiva varchar(255),
    ft_datdoc datetime,
    ft_datreg datetime,
    ft_descr1 varchar(40),
    ft_flcontab varchar(255),
    ft_imponibile decimal(19,4),
    ft_imponibile_totale decimal(19,4),
    ft_iva decimal(19,4),
    ft_numdoc int,
    ft_penalita decimal(19,4),
    ft_serie varchar(1),
    ft_tipo varchar(1),
    ft_totale decimal(19,4),
    ft_trattenute decimal(19,4)
);
CREATE TABLE hhtrattenute (
    codditt varchar(12),
    tr_anno int,
    tr_conto int,
    tr_contotrattenute decimal(19,4),
    tr_descrizione varchar(50),
    tr_descrtrattenute varchar(50),
    tr_importo decimal(19,4)
);
CREATE TABLE keymag (
    codditt varchar(12),
    km_aammgg datetime,
    km_anno int,
    km_carscar int,
    km_causale varchar(255),
    km_codart varchar(255),
    km_lotto varchar(255),
    km_magaz int,
    km_numdoc int,
    km_riga int,
    km_serie varchar(255),
    km_tipork varchar(255)
);
CREATE TABLE listini (
    codditt varchar(12),
    lc_codart varchar(255),
    lc_codtpro varchar(255),
    lc_conto int,
    lc_datagg datetime,
    lc_datscad datetime,
    lc_listino varchar(255),
    lc_prezzo decimal(19,4)
);
CREATE TABLE lotcdef (
    codditt varchar(12),
    ld_codart varchar(50),
    ld_magaz int,
    ld_lotto int,
    ld_quant decimal(19,4)
);
CREATE TABLE movdis (
    codditt varchar(12),
    md_coddb varchar(255),
    md_codfigli varchar(255),
    md_dtfival varchar(255),
    md_dtinval varchar(255),
    md_quant decimal(19,4)
);
CREATE TABLE movhhacc (
    ma_datagaranzia datetime,
    ma_tiporecord varchar(255),
    ma_tiporichiesta varchar(255),
    codditt varchar(12),
    ma_accettato decimal(19,4),
    ma_disponibile decimal(19,4),
    ma_impegnato decimal(19,4),
    ma_nomefile varchar(255),
    ma_note varchar(255),
    ma_scaduto decimal(19,4),
    ma_svincolato decimal(19,4),
    PRIMARY KEY (ma_datagaranzia, ma_tiporecord, ma_tiporichiesta)
);
CREATE TABLE movhhcant (
    codditt varchar(12),
    mc_anno int,
    mc_codart varchar(255),
    mc_datareg datetime,
    mc_quant decimal(19,4),
    mc_stampato varchar(255),
    mc_numreg int,
    mc_numpar int,
    mc_causale int,
    mc_tipodoc varchar(255),
    mc_datadoc datetime,
    mc_numdoc int,
    mc_massavol decimal(19,4),
    mc_coduva varchar(255)
);
CREATE TABLE movhhconf (
    codditt varchar(12),
    cu_anno int,
    cu_centro int,
    cu_codart varchar(255),
    cu_conto int,
    cu_datadoc datetime,
    cu_datareg datetime,
    cu_flagcontolavoro varchar(255),
    cu_gradouva decimal(19,4),
    cu_lordo decimal(19,4),
    cu_lotto varchar(255),
    cu_lottovinificazione int,
    cu_netto decimal(19,4),
    cu_note varchar(255),
    cu_numdoc int,
    cu_numreg int,
    cu_prezzo0 decimal(19,4),
    cu_prezzo1 decimal(19,4),
    cu_prezzo2 decimal(19,4),
    cu_prezzo3 decimal(19,4),
    cu_prezzo4 decimal(19,4),
    cu_qualitauva varchar(255),
    cu_rifanno int,
    cu_rifnumdoc int,
    cu_rifserie varchar(255),
    cu_riftipork varchar(255),
    cu_tara decimal(19,4),
    cu_totale0 decimal(19,4),
    cu_totale1 decimal(19,4),
    cu_totale2 decimal(19,4),
    cu_totale3 decimal(19,4),
    cu_totale4 decimal(19,4),
    cu_vinificato varchar(255)
);
CREATE TABLE movhhdaa (
    mm_tiporegistro varchar(255),
    mm_codiceufficio varchar(255),
    mm_annoprotocollo int,
    mm_numeroprotocollo varchar(255),
    mm_progressivorecord int,
    codditt varchar(12),
    mm_accisaerariale decimal(19,4),
    mm_accisaintestatario varchar(255),
    mm_causalemovimentazione int,
    mm_dataemissione datetime,
    mm_dataspedizione datetime,
    mm_ettogrado decimal(19,4),
    mm_gradoalcolico decimal(19,4),
    mm_hhnumdaa varchar(255),
    mm_nomefile varchar(255),
    mm_note varchar(255),
    mm_numeroconfezioni int,
    mm_numerodas varchar(255),
    mm_numlocaledaa varchar(255),
    mm_numprogressivodaa int,
    mm_posizionefiscale varchar(255),
    mm_prodotto_cadd varchar(255),
    mm_prodotto_cpa varchar(255),
    mm_prodotto_nc varchar(255),
    mm_prodotto_taric varchar(255),
    mm_progressivodettaglidaa int,
    mm_qta_lt_anidri decimal(19,4),
    mm_qta_lt_idrati decimal(19,4),
    mm_siglacee varchar(255),
    mm_tipodocumento varchar(255),
    mm_tipomovimentazione varchar(255),
    mm_tiporecord varchar(255),
    mm_tiporichiesta varchar(255),
    mm_tipostoccaggio varchar(255),
    mm_volumeconfezioni decimal(19,4),
    PRIMARY KEY (mm_tiporegistro, mm_codiceufficio, mm_annoprotocollo, mm_numeroprotocollo, mm_progressivorecord)
);
CREATE TABLE movhhvuo (
    codditt varchar(12),
    mvv_alffat varchar(255),
    mvv_annfat int,
    mvv_anno int,
    mvv_codart varchar(255),
    mvv_conto int,
    mvv_datdoc datetime,
    mvv_datreg datetime,
    mvv_flreg varchar(255),
    mvv_numdoc int,
    mvv_numfat int,
    mvv_prezzo decimal(19,4),
    mvv_quant decimal(19,4),
    mvv_serie varchar(255),
    mvv_tipo varchar(255),
    mvv_tipork varchar(255),
    mvv_tiporkfat varchar(255)
);
CREATE TABLE moviva (
    codditt varchar(12),
    mi_alfdoc varchar(255),
    mi_alfdoc3 varchar(255),
    mi_alfmast varchar(255),
    mi_alfpar varchar(255),
    mi_alfpro varchar(255),
    mi_aliqiva decimal(19,4),
    mi_annpar int,
    mi_cambio decimal(19,4),
    mi_causale varchar(255),
    mi_codiva varchar(255),
    mi_codvalu varchar(255),
    mi_conto int,
    mi_contocf varchar(255),
    mi_controp varchar(255),
    mi_darave varchar(255),
    mi_datdoc datetime,
    mi_datmast datetime,
    mi_datreg datetime,
    mi_datreg3 datetime,
    mi_dtcomiva varchar(255),
    mi_dtcomplaf varchar(255),
    mi_dtorael varchar(255),
    mi_escomp varchar(255),
    mi_flrsm2 varchar(255),
    mi_imponib decimal(19,4),
    mi_imponibval decimal(19,4),
    mi_importo decimal(19,4),
    mi_impval varchar(255),
    mi_indetr varchar(255),
    mi_integr varchar(255),
    mi_nregiva varchar(255),
    mi_numdoc int,
    mi_nummast varchar(255),
    mi_numpar int,
    mi_numpro varchar(255),
    mi_numreg int,
    mi_prodef varchar(255),
    mi_riga int,
    mi_rivend varchar(255),
    mi_tipacq varchar(255),
    mi_tregiva varchar(255),
    mi_ultagg varchar(255)
);
CREATE TABLE movmag (
    codditt varchar(12),
    mm_tipork varchar(1),
    mm_anno smallint,
    mm_serie varchar(3),
    mm_numdoc int,
    mm_riga int,
    mm_acanno smallint,
    mm_acnum int,
    mm_acserie varchar(3),
    mm_actipo varchar(1),
    mm_causale smallint,
    mm_causale2 smallint,
    mm_ccanno smallint,
    mm_ccnum int,
    mm_ccriga int,
    mm_ccserie varchar(3),
    mm_cctipo varchar(1),
    mm_clanno smallint,
    mm_clnum int,
    mm_clriga int,
    mm_clserie varchar(3),
    mm_cltipo varchar(1),
    mm_codart varchar(18),
    mm_codcena int,
    mm_codcfam varchar(4),
    mm_codclie int,
    mm_coddivi smallint,
    mm_codhhcn smallint,
    mm_codiva smallint,
    mm_codlavo smallint,
    mm_codnomc varchar(10),
    mm_codrepc varchar(50),
    mm_codrepr1 int,
    mm_codrepr2 int,
    mm_codrepr3 int,
    mm_codrepr4 int,
    mm_codrepr5 int,
    mm_codrepr6 int,
    mm_codtpro smallint,
    mm_codvuo smallint,
    mm_coldisimp float,
    mm_colli float,
    mm_commeca int,
    mm_commen int,
    mm_contocontr float,
    mm_controp smallint,
    mm_costorel decimal(19,4),
    mm_cvanno smallint,
    mm_cvnum int,
    mm_cvriga int,
    mm_cvserie varchar(3),
    mm_cvtipo varchar(1),
    mm_datfin datetime,
    mm_datini datetime,
    mm_descr varchar(40),
    mm_desint varchar(40),
    mm_fase smallint,
    mm_flcom varchar(1),
    mm_flelab varchar(1),
    mm_flforf varchar(1),
    mm_flkit varchar(1),
    mm_flprznet varchar(1),
    mm_flstat varchar(1),
    mm_hhcalo float,
    mm_hhcapacita float,
    mm_hhcuvee varchar(12),
    mm_hhdescont varchar(40),
    mm_hhdisbase varchar(1),
    mm_hhfltelematico varchar(255),
    mm_hhmanip varchar(20),
    mm_hhmassavol float,
    mm_hhnatcolli varchar(20),
    mm_hhparmcr varchar(12),
    mm_hhstarfriz varchar(1),
    mm_hhstarimb varchar(1),
    mm_hhstarmaf varchar(1),
    mm_hhstarmaf2 varchar(1),
    mm_hhstarmcr varchar(1),
    mm_hhstarspum varchar(1),
    mm_hhstarvin varchar(1),
    mm_hhvasca int,
    mm_hhzonavit varchar(20),
    mm_ktriga int,
    mm_lotto int,
    mm_magaz smallint,
    mm_magaz2 smallint,
    mm_massakg float,
    mm_massaum2 float,
    mm_matric varchar(18),
    mm_misura1 float,
    mm_misura2 float,
    mm_misura3 float,
    mm_note varchar(255),
    mm_npanno smallint,
    mm_npcoldis float,
    mm_npnum int,
    mm_npqtadis float,
    mm_npqtapdis float,
    mm_nprcoleva float,
    mm_nprflevas varchar(1),
    mm_npriga int,
    mm_nprqtapeva float,
    mm_nprquaeva float,
    mm_nprvalore decimal(19,4),
    mm_nprvalorev decimal(19,4),
    mm_npsalcon varchar(1),
    mm_npserie varchar(3),
    mm_nptipo varchar(1),
    mm_npvaldis decimal(19,4),
    mm_npvaldisv decimal(19,4),
    mm_numpac decimal(19,4),
    mm_numpacv decimal(19,4),
    mm_numpex decimal(19,4),
    mm_opnome varchar(20),
    mm_oranno smallint,
    mm_ornum int,
    mm_orriga int,
    mm_orserie varchar(3),
    mm_ortipo varchar(1),
    mm_percvst float,
    mm_perqta float,
    mm_pmqtadis float,
    mm_pmsalcon varchar(1),
    mm_pmtaskid int,
    mm_pmvaldis decimal(19,4),
    mm_pranno smallint,
    mm_prelist decimal(19,4),
    mm_preziva decimal(19,4),
    mm_prezivav decimal(19,4),
    mm_prezvalc decimal(19,4),
    mm_prezzo decimal(19,4),
    mm_prnum int,
    mm_proorig varchar(2),
    mm_provv float,
    mm_provv2 float,
    mm_prriga int,
    mm_prserie varchar(3),
    mm_prtipo varchar(1),
    mm_przp decimal(19,4),
    mm_przpiva decimal(19,4),
    mm_przpval decimal(19,4),
    mm_qtadisimp float,
    mm_qtafatt float,
    mm_qtap float,
    mm_qtapdis float,
    mm_quant float,
    mm_salcon varchar(1),
    mm_scont1 float,
    mm_scont2 float,
    mm_scont3 float,
    mm_scont4 float,
    mm_scont5 float,
    mm_scont6 float,
    mm_scontp float,
    mm_scontv float,
    mm_stasino varchar(1),
    mm_subcommeca varchar(2),
    mm_tcindtagl smallint,
    mm_tctaglia varchar(5),
    mm_ubicaz varchar(18),
    mm_ultagg datetime,
    mm_ump varchar(3),
    mm_umprz varchar(3),
    mm_unmis varchar(3),
    mm_valdisimp decimal(19,4),
    mm_valdisimpv decimal(19,4),
    mm_valore decimal(19,4),
    mm_valorev decimal(19,4),
    mm_valstat decimal(19,4),
    mm_verdb smallint,
    mm_vprovv decimal(19,4),
    mm_vprovv2 decimal(19,4),
    PRIMARY KEY (codditt, mm_tipork, mm_anno, mm_serie, mm_numdoc, mm_riga)
);
CREATE TABLE movord (
    codditt varchar(12),
    mo_tipork varchar(255),
    mo_anno int,
    mo_serie varchar(255),
    mo_numord int,
    mo_riga int,
    mn_anno int,
    mn_numord int,
    mn_riga int,
    mn_serie varchar(255),
    mn_tipork varchar(255),
    mo_codart varchar(255),
    mo_codhhcn int,
    mo_codiva varchar(255),
    mo_coleva varchar(255),
    mo_colli decimal(19,4),
    mo_datcons datetime,
    mo_descr varchar(255),
    mo_deshhcn varchar(255),
    mo_desint varchar(255),
    mo_hhfldisbase varchar(255),
    mo_hhflrigaconf varchar(255),
    mo_note varchar(255),
    mo_prezzo decimal(19,4),
    mo_quant decimal(19,4),
    mo_scont1 decimal(19,4),
    mo_scont2 decimal(19,4),
    mo_scont3 decimal(19,4),
    PRIMARY KEY (codditt, mo_tipork, mo_anno, mo_serie, mo_numord, mo_riga)
);
CREATE TABLE movprb (
    codditt varchar(12),
    mm_anno int,
    mm_numdoc int,
    mm_riga int,
    mm_serie varchar(255),
    mm_tipork varchar(255)
);
CREATE TABLE pccdes (
    codditt varchar(12),
    descrizione varchar(255)
);
CREATE TABLE prinot (
    codditt varchar(12),
    pn_alfdoc varchar(255),
    pn_alfpar varchar(255),
    pn_alfpro varchar(255),
    pn_aliqiva decimal(19,4),
    pn_annpar int,
    pn_avere varchar(255),
    pn_avereval varchar(255),
    pn_cambio decimal(19,4),
    pn_causale varchar(255),
    pn_chiusecb varchar(255),
    pn_codccos varchar(255),
    pn_codiva varchar(255),
    pn_codvalu varchar(255),
    pn_conto int,
    pn_contocf varchar(255),
    pn_controp varchar(255),
    pn_csriga int,
    pn_darave varchar(255),
    pn_dare varchar(255),
    pn_dareval varchar(255),
    pn_datdoc datetime,
    pn_datfin datetime,
    pn_datini varchar(255),
    pn_datreg datetime,
    pn_descauc varchar(255),
    pn_descr varchar(255),
    pn_dtcomiva varchar(255),
    pn_dtvaluta varchar(255),
    pn_escomp varchar(255),
    pn_fllg varchar(255),
    pn_flri varchar(255),
    pn_flrsm2 varchar(255),
    pn_flst varchar(255),
    pn_imponib decimal(19,4),
    pn_imponibval decimal(19,4),
    pn_importo decimal(19,4),
    pn_impval varchar(255),
    pn_indetr varchar(255),
    pn_integr varchar(255),
    pn_nregiva varchar(255),
    pn_numdoc int,
    pn_numpar int,
    pn_numpro varchar(255),
    pn_numreg int,
    pn_opnome varchar(255),
    pn_partite varchar(255),
    pn_riga int,
    pn_rigaiva varchar(255),
    pn_rivend varchar(255),
    pn_scadenz varchar(255),
    pn_spunta varchar(255),
    pn_tipacq varchar(255),
    pn_tregiva varchar(255),
    pn_ultagg varchar(255),
    pn_ultdesc varchar(255)
);
CREATE TABLE regedit (
    re_detail varchar(255),
    re_nomprop varchar(255),
    re_pc varchar(255),
    re_profil varchar(255),
    re_valprop varchar(255)
);
CREATE TABLE regprop (
    rp_liv1 varchar(255),
    rp_liv2 varchar(255),
    rp_nomprop varchar(255),
    rp_codditt varchar(12),
    rp_liv3 varchar(50),
    rp_valprop varchar(255),
    PRIMARY KEY (rp_liv1, rp_liv2, rp_nomprop)
);
CREATE TABLE saldi (
    codditt varchar(12)
);
CREATE TABLE salhhvuo (
    codditt varchar(12),
    sv_codart varchar(255),
    sv_consegnati varchar(255),
    sv_consegnati_sto varchar(255),
    sv_conto int,
    sv_precedente decimal(19,4),
    sv_prezzo decimal(19,4),
    sv_resi varchar(255),
    sv_resi_sto varchar(255),
    sv_reso varchar(255),
    sv_saldo decimal(19,4)
);
CREATE TABLE scaden (
    codditt varchar(12),
    sc_abi varchar(255),
    sc_alfdoc varchar(255),
    sc_alfpar varchar(255),
    sc_anndist varchar(255),
    sc_anneff varchar(255),
    sc_annpar int,
    sc_banc1 varchar(255),
    sc_banc2 varchar(255),
    sc_bolli varchar(255),
    sc_cab varchar(255),
    sc_cambio decimal(19,4),
    sc_causale varchar(255),
    sc_codbanc varchar(255),
    sc_codcage varchar(255),
    sc_coddest varchar(255),
    sc_codpaga varchar(255),
    sc_codvalu varchar(255),
    sc_conto int,
    sc_controp varchar(255),
    sc_darave varchar(255),
    sc_datdoc datetime,
    sc_datreg datetime,
    sc_datsca datetime,
    sc_descr varchar(255),
    sc_dtdist varchar(255),
    sc_dtsaldato varchar(255),
    sc_fldis varchar(255),
    sc_flsaldato varchar(255),
    sc_flsta varchar(255),
    sc_impfat varchar(255),
    sc_importo decimal(19,4),
    sc_importoda decimal(19,4),
    sc_impval varchar(255),
    sc_impvalda varchar(255),
    sc_insolu varchar(255),
    sc_integr varchar(255),
    sc_numcc varchar(255),
    sc_numdist varchar(255),
    sc_numdoc int,
    sc_numeff varchar(255),
    sc_numpar int,
    sc_numprot varchar(255),
    sc_numrata varchar(255),
    sc_numreg int,
    sc_opdist varchar(255),
    sc_opnome varchar(255),
    sc_rgsaldato varchar(255),
    sc_salcon varchar(255),
    sc_sollec varchar(255),
    sc_speins varchar(255),
    sc_tippaga varchar(255),
    sc_ultagg varchar(255)
);
CREATE TABLE sconti (
    codditt varchar(12),
    so_clscan varchar(255),
    so_clscar varchar(255),
    so_codart varchar(255),
    so_codtpro varchar(255),
    so_conto int,
    so_datagg datetime,
    so_datscad datetime,
    so_scont1 decimal(19,4),
    so_scont2 decimal(19,4),
    so_scont3 decimal(19,4),
    so_scont4 decimal(19,4),
    so_scont5 decimal(19,4),
    so_scont6 decimal(19,4)
);
CREATE TABLE tabanaz (
    codditt varchar(12),
    tb_azcap varchar(255),
    tb_azcitta varchar(255),
    tb_azcodf varchar(255),
    tb_azindir varchar(255),
    tb_azpiva varchar(255),
    tb_azprov varchar(255),
    tb_azrags1 varchar(255),
    tb_codanaz varchar(30),
    tb_desanaz varchar(255),
    tb_escomp int,
    PRIMARY KEY (codditt)
);
CREATE TABLE tabcage (
    codditt varchar(12),
    tb_codcage int,
    tb_descage varchar(255),
    PRIMARY KEY (codditt, tb_codcage)
);
CREATE TABLE tabcauc (
    codditt varchar(12),
    tb_contiva varchar(255),
    tb_contiva2 varchar(255),
    tb_descauc varchar(255),
    tb_gestdtciva varchar(255),
    tb_numregi2 varchar(255),
    tb_tipreg varchar(255),
    tb_tipreg2 varchar(255)
);
CREATE TABLE tabcaum (
    tb_codcaum int,
    tb_descaum varchar(255),
    tb_esist decimal(19,4),
    tb_hhstfriz varchar(255),
    tb_hhstmaf varchar(255),
    tb_hhstmcr varchar(255),
    tb_hhstspum varchar(255),
    tb_hhstvinif varchar(255),
    PRIMARY KEY (tb_codcaum)
);
CREATE TABLE tabciva (
    codditt varchar(12),
    tb_codciva int,
    tb_aliq decimal(19,4),
    tb_desciva varchar(255),
    tb_tipacq varchar(255),
    PRIMARY KEY (codditt, tb_codciva)
);
CREATE TABLE tabcove (
    codditt varchar(12),
    tb_codcove int,
    tb_descove varchar(255),
    PRIMARY KEY (codditt, tb_codcove)
);
CREATE TABLE tabhhac (
    codditt varchar(12),
    tb_codhhac varchar(30),
    tb_deshhac varchar(255),
    PRIMARY KEY (codditt, tb_codhhac)
);
CREATE TABLE tabhhaccisa (
    codditt varchar(12),
    tb_aliquota decimal(19,4),
    tb_datareg datetime,
    tb_destin varchar(255),
    tb_drifer varchar(255),
    tb_hlitri decimal(19,4),
    tb_liberato varchar(255),
    tb_movimento varchar(255),
    tb_nrifer varchar(255),
    tb_numdaa varchar(255),
    tb_progr int,
    tb_prova varchar(255),
    tb_stampato varchar(255),
    tb_stato varchar(255)
);
CREATE TABLE tabhhal (
    codditt varchar(12),
    tb_codstat varchar(3),
    tb_alet decimal(19,4),
    tb_alet1 decimal(19,4),
    tb_alet10 decimal(19,4),
    tb_alet11 decimal(19,4),
    tb_alet12 decimal(19,4),
    tb_alet13 decimal(19,4),
    tb_alet14 decimal(19,4),
    tb_alet15 decimal(19,4),
    tb_alet16 decimal(19,4),
    tb_alet2 decimal(19,4),
    tb_alet3 decimal(19,4),
    tb_alet4 decimal(19,4),
    tb_alet5 decimal(19,4),
    tb_alet6 decimal(19,4),
    tb_alet7 decimal(19,4),
    tb_alet8 decimal(19,4),
    tb_alet9 decimal(19,4),
    tb_alpi decimal(19,4),
    tb_alpi1 decimal(19,4),
    tb_alpi10 decimal(19,4),
    tb_alpi11 decimal(19,4),
    tb_alpi12 decimal(19,4),
    tb_alpi13 decimal(19,4),
    tb_alpi14 decimal(19,4),
    tb_alpi15 decimal(19,4),
    tb_alpi16 decimal(19,4),
    tb_alpi2 decimal(19,4),
    tb_alpi3 decimal(19,4),
    tb_alpi4 decimal(19,4),
    tb_alpi5 decimal(19,4),
    tb_alpi6 decimal(19,4),
    tb_alpi7 decimal(19,4),
    tb_alpi8 decimal(19,4),
    tb_alpi9 decimal(19,4),
    tb_alvs decimal(19,4),
    tb_alvs1 decimal(19,4),
    tb_alvs10 decimal(19,4),
    tb_alvs11 decimal(19,4),
    tb_alvs12 decimal(19,4),
    tb_alvs13 decimal(19,4),
    tb_alvs14 decimal(19,4),
    tb_alvs15 decimal(19,4),
    tb_alvs16 decimal(19,4),
    tb_alvs2 decimal(19,4),
    tb_alvs3 decimal(19,4),
    tb_alvs4 decimal(19,4),
    tb_alvs5 decimal(19,4),
    tb_alvs6 decimal(19,4),
    tb_alvs7 decimal(19,4),
    tb_alvs8 decimal(19,4),
    tb_alvs9 decimal(19,4),
    tb_alvt decimal(19,4),
    tb_alvt1 decimal(19,4),
    tb_alvt10 decimal(19,4),
    tb_alvt11 decimal(19,4),
    tb_alvt12 decimal(19,4),
    tb_alvt13 decimal(19,4),
    tb_alvt14 decimal(19,4),
    tb_alvt15 decimal(19,4),
    tb_alvt16 decimal(19,4),
    tb_alvt2 decimal(19,4),
    tb_alvt3 decimal(19,4),
    tb_alvt4 decimal(19,4),
    tb_alvt5 decimal(19,4),
    tb_alvt6 decimal(19,4),
    tb_alvt7 decimal(19,4),
    tb_alvt8 decimal(19,4),
    tb_alvt9 decimal(19,4),
    tb_desstat varchar(20),
    tb_fine datetime,
    tb_iniz datetime,
    PRIMARY KEY (codditt, tb_codstat, tb_iniz, tb_fine)
);
CREATE TABLE tabhhas (
    codditt varchar(12),
    tb_codhhas varchar(255),
    tb_anno int,
    tb_codhhar varchar(255),
    tb_codhhcage int,
    tb_controllo varchar(255),
    tb_deshhar varchar(255),
    tb_deshhcage varchar(255),
    tb_qtaasse decimal(19,4),
    tb_qtaord decimal(19,4),
    PRIMARY KEY (codditt, tb_anno, tb_codhhar, tb_codhhcage)
);
CREATE TABLE tabhhbi (
    codditt varchar(12),
    tb_codhhbi varchar(30),
    tb_deshhbi varchar(255),
    PRIMARY KEY (codditt, tb_codhhbi)
);
CREATE TABLE tabhhcd (
    codditt varchar(12),
    tb_codhhcd int,
    tb_deshhcd varchar(255),
    PRIMARY KEY (codditt, tb_codhhcd)
);
CREATE TABLE tabhhcl (
    codditt varchar(12),
    tb_codhhcl varchar(30),
    tb_deshhcl varchar(255),
    PRIMARY KEY (codditt, tb_codhhcl)
);
CREATE TABLE tabhhcn (
    codditt varchar(12),
    tb_codhhcn int,
    tb_codart varchar(255),
    tb_deshhcn varchar(255),
    PRIMARY KEY (codditt, tb_codhhcn)
);
CREATE TABLE tabhhco (
    codditt varchar(12),
    tb_codhhco varchar(30),
    tb_deshhco varchar(255),
    PRIMARY KEY (codditt, tb_codhhco)
);
CREATE TABLE tabhhcr (
    codditt varchar(12),
    tb_codhhcr int,
    tb_deshhcr varchar(255),
    PRIMARY KEY (codditt, tb_codhhcr)
);
CREATE TABLE tabhhct (
    codditt varchar(12),
    tb_codhhct varchar(30),
    tb_deshhct varchar(255),
    tb_unmis varchar(255),
    PRIMARY KEY (codditt, tb_codhhct)
);
CREATE TABLE tabhhcv (
    codditt varchar(12),
    tb_codhhcv int,
    tb_deshhcv varchar(255),
    PRIMARY KEY (codditt, tb_codhhcv)
);
CREATE TABLE tabhhdi (
    codditt varchar(12),
    tb_codhhdi varchar(30),
    tb_deshhdi varchar(255),
    PRIMARY KEY (codditt, tb_codhhdi)
);
CREATE TABLE tabhhdibe (
    codditt varchar(12),
    tb_coddibe smallint,
    tb_cartelladestinazione varchar(255),
    tb_cauzione varchar(255),
    tb_codacc varchar(255),
    tb_codfiscpariva varchar(255),
    tb_codiceua varchar(255),
    tb_dataacc datetime,
    tb_datadaa datetime,
    tb_destinazione varchar(255),
    tb_filecertificato varchar(255),
    tb_garanzia1 varchar(255),
    tb_garanzia2 varchar(255),
    tb_garanzia3 varchar(255),
    tb_luogospedaccisa varchar(255),
    tb_luogospedcap varchar(255),
    tb_luogospeddenominazione varchar(255),
    tb_luogospedindirizzo varchar(255),
    tb_luogospedlocalita varchar(255),
    tb_luogospednumerocivico varchar(255),
    tb_numdaa varchar(255),
    tb_passwordkeystore varchar(255),
    tb_passwordtelematico varchar(255),
    tb_progacc int,
    tb_progcar int,
    tb_progdaa int,
    tb_progdataimb datetime,
    tb_progdatavinif datetime,
    tb_progdatavuo datetime,
    tb_progregimb int,
    tb_progregvinif int,
    tb_progregvuo int,
    tb_progressivosede varchar(255),
    tb_saldo decimal(19,4),
    tb_saldoprec decimal(19,4),
    tb_saldoprecc decimal(19,4),
    tb_saldoprecs decimal(19,4),
    tb_sezionedoganale varchar(255),
    tb_speditorecap varchar(255),
    tb_speditorecontogaranzia varchar(255),
    tb_speditoredenominazione varchar(255),
    tb_speditoreindirizzo varchar(255),
    tb_speditorelocalita varchar(255),
    tb_speditorenumerocivico varchar(255),
    tb_speditoretipologiagaranzia varchar(255),
    tb_tipoimballaggio varchar(255),
    tb_tipologiagaranti int,
    tb_ufficiodoganale varchar(255),
    tb_utentetelematico varchar(255),
    PRIMARY KEY (codditt, tb_coddibe)
);
CREATE TABLE tabhheb (
    codditt varchar(12),
    tb_codhheb varchar(30),
    tb_deshheb varchar(255),
    PRIMARY KEY (codditt, tb_codhheb)
);
CREATE TABLE tabhhit (
    codditt varchar(12),
    tb_codhhit varchar(255),
    tb_deshhit varchar(255),
    tb_idinterno varchar(255),
    PRIMARY KEY (codditt, tb_codhhit)
);
CREATE TABLE tabhhlc (
    codditt varchar(12),
    tb_codhhdaa varchar(255),
    tb_data datetime,
    tb_staracc varchar(255)
);
CREATE TABLE tabhhmetr (
    codditt varchar(12),
    mt_codart varchar(50),
    mt_codhhmt varchar(30)
);
CREATE TABLE tabhhmp (
    codditt varchar(12),
    tb_codhhmp varchar(30),
    tb_deshhmp varchar(255),
    PRIMARY KEY (codditt, tb_codhhmp)
);
CREATE TABLE tabhhmt (
    codditt varchar(12),
    tb_codhhmt varchar(30),
    tb_deshhmt varchar(255),
    PRIMARY KEY (codditt, tb_codhhmt)
);
CREATE TABLE tabhhod (
    codditt varchar(12),
    tb_codhhod int,
    tb_deshhod varchar(255),
    PRIMARY KEY (codditt, tb_codhhod)
);
CREATE TABLE tabhhop (
    codditt varchar(12),
    tb_codhhop varchar(255),
    tb_deshhop varchar(255),
    PRIMARY KEY (codditt, tb_codhhop)
);
CREATE TABLE tabhhpamc (
    codditt varchar(12),
    pmc_acquisto varchar(255),
    pmc_aggmassavol varchar(1),
    pmc_aggmassavolmpf varchar(1),
    pmc_aggvasca varchar(255),
    pmc_aggvascampf varchar(255),
    pmc_feccia1causale varchar(255),
    pmc_feccia1cod varchar(255),
    pmc_feccia1giorni varchar(255),
    pmc_feccia1perc decimal(19,4),
    pmc_feccia2causale varchar(255),
    pmc_feccia2cod varchar(255),
    pmc_feccia2giorni varchar(255),
    pmc_feccia2perc decimal(19,4),
    pmc_graspicausale varchar(255),
    pmc_graspicod varchar(255),
    pmc_graspigiorni varchar(255),
    pmc_graspiperc decimal(19,4),
    pmc_massavol decimal(19,4),
    pmc_massavolmpf decimal(19,4),
    pmc_mostocausalecar varchar(255),
    pmc_mostocod varchar(255),
    pmc_mostogiorni varchar(255),
    pmc_mostokgcausale decimal(19,4),
    pmc_mostokgcausalecar decimal(19,4),
    pmc_mostokgcod varchar(50),
    pmc_pigiatocausale varchar(255),
    pmc_pigiatocausalecar varchar(255),
    pmc_pigiatocod varchar(255),
    pmc_pigiatura varchar(255),
    pmc_tipobf varchar(255),
    pmc_tipobfpigiatura varchar(255),
    pmc_tipobfproduzione varchar(255),
    pmc_tipobfsfecciatura varchar(255),
    pmc_tipobfsvinatura varchar(255),
    pmc_vinacciacausale varchar(255),
    pmc_vinacciacod varchar(255),
    pmc_vinacciagiorni varchar(255),
    pmc_vinacciaperc decimal(19,4),
    pmc_vinocausale varchar(255),
    pmc_vinocod varchar(255),
    pmc_vinofercausale varchar(255),
    pmc_vinofercausalecar varchar(255),
    pmc_vinofercod varchar(255),
    pmc_vinofergiorni varchar(255)
);
CREATE TABLE tabhhpapr (
    codditt varchar(12),
    pp_codart varchar(50),
    pp_codhhpp varchar(3)
);
CREATE TABLE tabhhpe (
    codditt varchar(12),
    tb_codhhpe varchar(30),
    tb_deshhpe varchar(255),
    PRIMARY KEY (codditt, tb_codhhpe)
);
CREATE TABLE tabhhpr (
    codditt varchar(12),
    tb_codhhpr varchar(30),
    tb_deshhpr varchar(255),
    PRIMARY KEY (codditt, tb_codhhpr)
);
CREATE TABLE tabhhpren (
    codditt varchar(12),
    pe_codart varchar(50),
    pe_codhhpe varchar(30)
);
CREATE TABLE tabhhra (
    codditt varchar(12),
    tb_codhhra int,
    tb_cap varchar(5),
    tb_deshhra varchar(30),
    tb_indir varchar(50),
    tb_local varchar(50),
    tb_prov varchar(2),
    PRIMARY KEY (codditt, tb_codhhra)
);
CREATE TABLE tabhhrm (
    codditt varchar(12),
    tb_codhhrm int,
    tb_codmaga int,
    tb_deshhrm varchar(255),
    tb_progdata datetime,
    tb_progreg int,
    PRIMARY KEY (codditt, tb_codhhrm, tb_codmaga)
);
CREATE TABLE tabhhsf (
    codditt varchar(12),
    tb_codhhsf varchar(30),
    tb_deshhsf varchar(255),
    PRIMARY KEY (codditt, tb_codhhsf)
);
CREATE TABLE tabhhsoci (
    codditt varchar(12),
    an_assegno varchar(1) DEFAULT 'S',
    an_autofat varchar(255),
    an_capsoc varchar(255),
    an_cciaa varchar(255),
    an_cittanasc varchar(255),
    an_codfistitolare1 varchar(255),
    an_codfistitolare2 varchar(255),
    an_codiva int DEFAULT 0,
    an_codselez varchar(255) DEFAULT 'CONF',
    an_conftot varchar(255) DEFAULT 'P',
    an_conto int,
    an_datammissione datetime,
    an_datnasc datetime,
    an_datvar datetime,
    an_fattauto varchar(255) DEFAULT 'F',
    an_maxsottoscr varchar(255),
    an_note1 varchar(255),
    an_note2 varchar(255),
    an_note3 varchar(255),
    an_note4 varchar(255),
    an_note5 varchar(255),
    an_parivatitolare1 varchar(255),
    an_parivatitolare2 varchar(255),
    an_penali varchar(1) DEFAULT 'S',
    an_perc1 decimal(19,4),
    an_perc2 decimal(19,4),
    an_pivaver varchar(255) DEFAULT 'S',
    an_premi varchar(255) DEFAULT 'S',
    an_provnasc varchar(255),
    an_prsez varchar(255),
    an_quotaanno decimal(19,4),
    an_rappresentante int DEFAULT 0,
    an_scadreimpianto datetime,
    an_sesso varchar(255) DEFAULT ' ',
    an_sottoconto varchar(255),
    an_sottoscr varchar(255),
    an_suppar decimal(19,4),
    an_supreimpianto decimal(19,4),
    an_suptot decimal(19,4),
    an_tipcon varchar(255) DEFAULT 'A',
    an_tipoconf varchar(255) DEFAULT 'P',
    an_tipsup varchar(1) DEFAULT 'P'
);
CREATE TABLE tabhhsz (
    codditt varchar(12),
    tb_codhhsz varchar(30),
    tb_deshhsz varchar(255),
    PRIMARY KEY (codditt, tb_codhhsz)
);
CREATE TABLE tabhhtd (
    codditt varchar(12),
    tb_codhhtd int,
    tb_deshhtd varchar(255),
    PRIMARY KEY (codditt, tb_codhhtd)
);
CREATE TABLE tabhhtpbf (
    codditt varchar(12),
    tbf_codcaum varchar(255),
    tbf_codhhct varchar(255),
    tbf_codhhsf varchar(255),
    tbf_descr varchar(255),
    tbf_elehhct varchar(255),
    tbf_opzionale varchar(255),
    tbf_tipoop varchar(255)
);
CREATE TABLE tabhhtr (
    codditt varchar(12),
    tb_codhhtr varchar(30),
    tb_deshhtr varchar(255),
    PRIMARY KEY (codditt, tb_codhhtr)
);
CREATE TABLE tabhhtz (
    codditt varchar(12),
    tb_codhhtz varchar(30),
    tb_deshhtz varchar(255),
    PRIMARY KEY (codditt, tb_codhhtz)
);
CREATE TABLE tabhhva (
    codditt varchar(12),
    tb_codhhva int,
    tb_deshhva varchar(255),
    tb_tipovaso varchar(255),
    PRIMARY KEY (codditt, tb_codhhva)
);
CREATE TABLE tabhhvari (
    codditt varchar(12),
    vr_codart varchar(50),
    vr_codhhvr varchar(30),
    vr_percentuale decimal(19,4)
);
CREATE TABLE tabhhvg (
    codditt varchar(12),
    tb_codhhvg varchar(30),
    tb_deshhvg varchar(255),
    PRIMARY KEY (codditt, tb_codhhvg)
);
CREATE TABLE tabhhvi (
    codditt varchar(12),
    tb_codhhvi int,
    tb_codmaga int,
    tb_carper float,
    tb_carprog float,
    tb_codesteso varchar(20),
    tb_codrmaf int,
    tb_descr2 varchar(100),
    tb_deshhvi varchar(30),
    tb_obsoleto varchar(1),
    tb_scarper float,
    tb_scarprog float,
    PRIMARY KEY (codditt, tb_codhhvi, tb_codmaga)
);
CREATE TABLE tabhhviso (
    codditt varchar(12),
    vs_allevamento varchar(255),
    vs_annoimpianto varchar(255),
    vs_carbonati varchar(255),
    vs_ceppi varchar(255),
    vs_clone varchar(255),
    vs_clone2 varchar(255),
    vs_clone3 varchar(255),
    vs_clone4 varchar(255),
    vs_clone5 varchar(255),
    vs_codiceuva varchar(255),
    vs_codiceuva1 varchar(255),
    vs_codiceuva2 varchar(255),
    vs_codiceuva3 varchar(255),
    vs_codiceuva4 varchar(255),
    vs_codiceuva5 varchar(255),
    vs_comune varchar(255),
    vs_conto int,
    vs_esposizione varchar(255),
    vs_foglio varchar(255),
    vs_innesto varchar(255),
    vs_istat varchar(255),
    vs_mappale varchar(255),
    vs_matricoladoc varchar(255),
    vs_pclone varchar(255),
    vs_pclone2 varchar(255),
    vs_pclone3 varchar(255),
    vs_pclone4 varchar(255),
    vs_pclone5 varchar(255),
    vs_ph varchar(255),
    vs_produttivo varchar(255),
    vs_progr int,
    vs_proprio varchar(255),
    vs_qlidoc decimal(19,4),
    vs_qlidoc1 decimal(19,4),
    vs_qlidoc2 decimal(19,4),
    vs_qlidoc3 decimal(19,4),
    vs_qlidoc4 decimal(19,4),
    vs_qlidoc5 decimal(19,4),
    vs_qualita varchar(255),
    vs_sesto varchar(255),
    vs_supdoc decimal(19,4),
    vs_suptotale decimal(19,4),
    vs_supvitata decimal(19,4),
    vs_tessitura varchar(255),
    vs_vigneto varchar(255)
);
CREATE TABLE tabhhvisto (
    codditt varchar(12),
    tb_carper decimal(19,4),
    tb_carprog decimal(19,4),
    tb_codhhvi varchar(255),
    tb_codmaga int,
    tb_codrmaf int,
    tb_datadef datetime,
    tb_obsoleto varchar(255),
    tb_scarper decimal(19,4),
    tb_scarprog decimal(19,4),
    tb_ultriga int
);
CREATE TABLE tabhhvp (
    codditt varchar(12)
);
CREATE TABLE tabhhvr (
    codditt varchar(12),
    tb_codhhvr varchar(30),
    tb_deshhvr varchar(255),
    PRIMARY KEY (codditt, tb_codhhvr)
);
CREATE TABLE tabhhzv (
    codditt varchar(12),
    tb_codhhzv varchar(30),
    tb_deshhzv varchar(255),
    PRIMARY KEY (codditt, tb_codhhzv)
);
CREATE TABLE tabmaga (
    codditt varchar(12),
    tb_codmaga int,
    tb_desmaga varchar(255),
    PRIMARY KEY (codditt, tb_codmaga)
);
CREATE TABLE tabnuma (
    codditt varchar(12),
    tb_numtipo varchar(3),
    tb_numserie varchar(10),
    tb_numcodl int,
    tb_numval int,
    PRIMARY KEY (codditt, tb_numtipo, tb_numserie, tb_numcodl)
);
CREATE TABLE tabpaga (
    codditt varchar(12),
    tb_codpaga int,
    tb_despaga varchar(255),
    tb_tippaga varchar(255),
    PRIMARY KEY (codditt, tb_codpaga)
);
CREATE TABLE tabscon (
    codditt varchar(12)
);
CREATE TABLE tabstat (
    tb_codstat varchar(3),
    codditt varchar(12),
    tb_cod770 smallint,
    tb_codnaz varchar(3),
    tb_codpercf varchar(4),
    tb_codvstat smallint,
    tb_desstat varchar(20),
    tb_siglacee varchar(3),
    tb_siglaiso varchar(3),
    tb_soppresso varchar(1),
    tb_ue varchar(1),
    PRIMARY KEY (tb_codstat)
);
CREATE TABLE tabtpbf (
    codditt varchar(12),
    tb_codtpbf int,
    tb_destpbf varchar(255),
    tb_hhcodope varchar(255),
    tb_hhgestvuoti varchar(255),
    PRIMARY KEY (codditt, tb_codtpbf)
);
CREATE TABLE tabvett (
    codditt varchar(12),
    tb_codvett smallint,
    tb_codforn int,
    tb_desvet2 varchar(40),
    tb_desvett varchar(40),
    tb_iscralb varchar(50),
    tb_nfax varchar(20),
    tb_ntelef varchar(20),
    tb_vettemail varchar(100),
    PRIMARY KEY (codditt, tb_codvett)
);
CREATE TABLE testhhdaa (
    codditt varchar(12),
    tm_hhtipork varchar(1),
    tm_hhanno smallint,
    tm_hhserie varchar(1),
    tm_hhnumdoc int,
    tm_hhnumdaa varchar(21),
    tm_coddibe smallint,
    tm_hhalffat varchar(1),
    tm_hhaltridati varchar(100),
    tm_hhcittasped varchar(50),
    tm_hhcons1 varchar(50),
    tm_hhcons2 varchar(50),
    tm_hhcons3 varchar(50),
    tm_hhconto int,
    tm_hhdurata varchar(30),
    tm_hhduratatrasporto smallint,
    tm_hhesitospedizione smallint,
    tm_hhfirma varchar(50),
    tm_hhnumeroarc varchar(21),
    tm_hhnumfat int,
    tm_hhresponsabile smallint,
    tm_hhtipologiaspeditore smallint,
    tm_hhtrasportocap varchar(11),
    tm_hhtrasportocitta varchar(50),
    tm_hhtrasportodenominazione varchar(182),
    tm_hhtrasportoindirizzo varchar(65),
    tm_hhtrasportoinfo varchar(350),
    tm_hhtrasportoinfolingua varchar(2),
    tm_hhtrasportolingua varchar(2),
    tm_hhtrasportomod smallint,
    tm_hhtrasportoncivico varchar(11),
    tm_hhtrasportopiva varchar(35),
    tm_hhtrasportotarga varchar(35),
    tm_hhtrasportounita smallint,
    tm_hhumtrasporto varchar(1),
    PRIMARY KEY (codditt, tm_hhtipork, tm_hhanno, tm_hhserie, tm_hhnumdoc, tm_hhnumdaa)
);
CREATE TABLE testmag (
    codditt varchar(12),
    tm_tipork varchar(1),
    tm_anno smallint,
    tm_serie varchar(3),
    tm_numdoc int,
    tm_abbuono decimal(19,4),
    tm_abbuonov decimal(19,4),
    tm_abi int,
    tm_acuradi varchar(1),
    tm_alffat varchar(3),
    tm_alfpar varchar(3),
    tm_alfpro varchar(3),
    tm_alfpro2 varchar(3),
    tm_ancap varchar(5),
    tm_ancitta varchar(50),
    tm_ancodfis varchar(16),
    tm_andescr1 varchar(30),
    tm_andescr2 varchar(30),
    tm_anindir varchar(70),
    tm_annfat smallint,
    tm_annorif smallint,
    tm_annotco smallint,
    tm_annpar smallint,
    tm_anprov varchar(2),
    tm_aspetto varchar(30),
    tm_autpag varchar(1),
    tm_banc1 varchar(50),
    tm_banc2 varchar(50),
    tm_bolli decimal(19,4),
    tm_bolliv decimal(19,4),
    tm_cab int,
    tm_cambio float,
    tm_causale smallint,
    tm_causcap smallint,
    tm_caustra smallint,
    tm_ccambiati int,
    tm_codagen smallint,
    tm_codagen2 smallint,
    tm_codaspe smallint,
    tm_codattc int,
    tm_codbanc smallint,
    tm_codcena int,
    tm_codcfam varchar(4),
    tm_codchia int,
    tm_codcli int,
    tm_coddest int,
    tm_coddest2 int,
    tm_coddivi smallint,
    tm_coderog varchar(1),
    tm_codese smallint,
    tm_codhhod varchar(255),
    tm_codhhtd int,
    tm_codiva_1 smallint,
    tm_codiva_2 smallint,
    tm_codiva_3 smallint,
    tm_codiva_4 smallint,
    tm_codiva_5 smallint,
    tm_codiva_6 smallint,
    tm_codiva_7 smallint,
    tm_codiva_8 smallint,
    tm_codmodi varchar(1),
    tm_codntra smallint,
    tm_codpaga smallint,
    tm_codpaga2 smallint,
    tm_codport varchar(1),
    tm_codrsta smallint,
    tm_codstag smallint,
    tm_commeca int,
    tm_contfatt int,
    tm_conto int,
    tm_conto2 int,
    tm_controp smallint,
    tm_cosdog decimal(19,4),
    tm_costrasp decimal(19,4),
    tm_cosvar1 decimal(19,4),
    tm_cosvar2 decimal(19,4),
    tm_cosvar3 decimal(19,4),
    tm_datapag datetime,
    tm_datapag2 datetime,
    tm_datcreaz datetime,
    tm_datdoc datetime,
    tm_datfat datetime,
    tm_datpar datetime,
    tm_datregef datetime,
    tm_datregin datetime,
    tm_datregom datetime,
    tm_datsca_1 datetime,
    tm_datsca_2 datetime,
    tm_datsca_3 datetime,
    tm_datsca_4 datetime,
    tm_datsca_5 datetime,
    tm_datsca_6 datetime,
    tm_datsca_7 datetime,
    tm_datsca_8 datetime,
    tm_diffda decimal(19,4),
    tm_diffiva decimal(19,4),
    tm_dtcomiva datetime,
    tm_dtiniz datetime,
    tm_fattsep varchar(1),
    tm_flagiva_1 varchar(1),
    tm_flagiva_2 varchar(1),
    tm_flagiva_3 varchar(1),
    tm_flagiva_4 varchar(1),
    tm_flagiva_5 varchar(1),
    tm_flagiva_6 varchar(1),
    tm_flagiva_7 varchar(1),
    tm_flagiva_8 varchar(1),
    tm_flbolli varchar(1),
    tm_flcont varchar(1),
    tm_fleleff varchar(1),
    tm_flelvuo varchar(1),
    tm_flevas varchar(1),
    tm_flfatt varchar(1),
    tm_flprov varchar(1),
    tm_flscdb varchar(1),
    tm_flspinc varchar(1),
    tm_hhcmrmotrice varchar(20),
    tm_hhcmrnumero varchar(20),
    tm_hhcmrrimorchio varchar(20),
    tm_hhcommittente varchar(255),
    tm_hhda varchar(21),
    tm_hhdaa varchar(21),
    tm_hhdacond varchar(30),
    tm_hhdaindir varchar(30),
    tm_hhdamezzo varchar(20),
    tm_hhdatarga varchar(20),
    tm_hhdatfat varchar(255),
    tm_hhevasione varchar(1),
    tm_hhstaracc varchar(1),
    tm_idpick int,
    tm_imponib_1 decimal(19,4),
    tm_imponib_2 decimal(19,4),
    tm_imponib_3 decimal(19,4),
    tm_imponib_4 decimal(19,4),
    tm_imponib_5 decimal(19,4),
    tm_imponib_6 decimal(19,4),
    tm_imponib_7 decimal(19,4),
    tm_imponib_8 decimal(19,4),
    tm_imponibv_1 decimal(19,4),
    tm_imponibv_2 decimal(19,4),
    tm_imponibv_3 decimal(19,4),
    tm_imponibv_4 decimal(19,4),
    tm_imponibv_5 decimal(19,4),
    tm_imponibv_6 decimal(19,4),
    tm_imponibv_7 decimal(19,4),
    tm_imponibv_8 decimal(19,4),
    tm_imposta_1 decimal(19,4),
    tm_imposta_2 decimal(19,4),
    tm_imposta_3 decimal(19,4),
    tm_imposta_4 decimal(19,4),
    tm_imposta_5 decimal(19,4),
    tm_imposta_6 decimal(19,4),
    tm_imposta_7 decimal(19,4),
    tm_imposta_8 decimal(19,4),
    tm_impostav_1 decimal(19,4),
    tm_impostav_2 decimal(19,4),
    tm_impostav_3 decimal(19,4),
    tm_impostav_4 decimal(19,4),
    tm_impostav_5 decimal(19,4),
    tm_impostav_6 decimal(19,4),
    tm_impostav_7 decimal(19,4),
    tm_impostav_8 decimal(19,4),
    tm_impprov decimal(19,4),
    tm_impsca_1 decimal(19,4),
    tm_impsca_2 decimal(19,4),
    tm_impsca_3 decimal(19,4),
    tm_impsca_4 decimal(19,4),
    tm_impsca_5 decimal(19,4),
    tm_impsca_6 decimal(19,4),
    tm_impsca_7 decimal(19,4),
    tm_impsca_8 decimal(19,4),
    tm_impscav_1 decimal(19,4),
    tm_impscav_2 decimal(19,4),
    tm_impscav_3 decimal(19,4),
    tm_impscav_4 decimal(19,4),
    tm_impscav_5 decimal(19,4),
    tm_impscav_6 decimal(19,4),
    tm_impscav_7 decimal(19,4),
    tm_impscav_8 decimal(19,4),
    tm_impvuopr decimal(19,4),
    tm_impvuore decimal(19,4),
    tm_intra varchar(1),
    tm_intrarettif varchar(1),
    tm_listino smallint,
    tm_magaz smallint,
    tm_magaz2 smallint,
    tm_magimp smallint,
    tm_meserif smallint,
    tm_note varchar(255),
    tm_nregiva smallint,
    tm_numcontr int,
    tm_numdoc2 int,
    tm_numdocex varchar(255),
    tm_numfat int,
    tm_numpar int,
    tm_numpro2 int,
    tm_numprot int,
    tm_numregef int,
    tm_numregom int,
    tm_numrgin int,
    tm_opcreaz varchar(20),
    tm_opnome varchar(20),
    tm_orcreaz float,
    tm_oriniz float,
    tm_paepag varchar(2),
    tm_pagato decimal(19,4),
    tm_pagato2 decimal(19,4),
    tm_pagatov decimal(19,4),
    tm_peso float,
    tm_pesonetto float,
    tm_porto varchar(3),
    tm_proforma varchar(1),
    tm_protrif int,
    tm_resto decimal(19,4),
    tm_riferim varchar(50),
    tm_rinnid int,
    tm_salacceva varchar(1),
    tm_salriemrf varchar(1),
    tm_scont1 float,
    tm_scont2 float,
    tm_scopag float,
    tm_scorpo varchar(1),
    tm_sez3rif smallint,
    tm_sezdogrif int,
    tm_speacc decimal(19,4),
    tm_speaccv decimal(19,4),
    tm_speimb decimal(19,4),
    tm_speimbv decimal(19,4),
    tm_speinc decimal(19,4),
    tm_speincv decimal(19,4),
    tm_subcommeca varchar(2),
    tm_tipobf smallint,
    tm_tiporkfat varchar(1),
    tm_tippaga_1 smallint,
    tm_tippaga_2 smallint,
    tm_tippaga_3 smallint,
    tm_tippaga_4 smallint,
    tm_tippaga_5 smallint,
    tm_tippaga_6 smallint,
    tm_tippaga_7 smallint,
    tm_tippaga_8 smallint,
    tm_totacceva decimal(19,4),
    tm_totaccevav decimal(19,4),
    tm_totcoll int,
    tm_totdoc decimal(19,4),
    tm_totdocv decimal(19,4),
    tm_totlordo decimal(19,4),
    tm_totlordov decimal(19,4),
    tm_totmerce decimal(19,4),
    tm_totmercev decimal(19,4),
    tm_totomag decimal(19,4),
    tm_totomagv decimal(19,4),
    tm_totprov decimal(19,4),
    tm_totprov2 decimal(19,4),
    tm_totriemrf decimal(19,4),
    tm_totriemrfv decimal(19,4),
    tm_trimrif smallint,
    tm_ultagg datetime,
    tm_valuta smallint,
    tm_vettor smallint,
    tm_vettor2 smallint,
    tm_vistato varchar(1),
    PRIMARY KEY (codditt, tm_tipork, tm_anno, tm_serie, tm_numdoc)
);
CREATE TABLE testmagc (
    codditt varchar(12),
    tm_anno int,
    tm_numdoc int,
    tm_serie varchar(255),
    tm_tipork varchar(255)
);
CREATE TABLE testord (
    codditt varchar(12),
    td_tipork varchar(255),
    td_anno int,
    td_serie varchar(255),
    td_numord int,
    mn_anno int,
    mn_numord int,
    mn_serie varchar(255),
    mn_tipork varchar(255),
    td_acuradi varchar(255),
    td_codagen varchar(255),
    td_coddest varchar(255),
    td_codhhtd varchar(255),
    td_conto int,
    td_datcons datetime,
    td_datord datetime,
    td_hhaggcontrop varchar(255),
    td_hhannodis int,
    td_hhdatord varchar(255),
    td_hhnumord int,
    td_hhprogdis int,
    td_hhseqdis varchar(255),
    td_totcoll varchar(255),
    td_totlordo decimal(19,4),
    td_vettor varchar(255),
    PRIMARY KEY (codditt, td_tipork, td_anno, td_serie, td_numord)
);
CREATE TABLE tthhconf (
    codditt varchar(12)
);
CREATE TABLE tthhkggr (
    codditt varchar(12),
    instid int,
    tt_codart varchar(255),
    tt_conto int,
    tt_desart varchar(255),
    tt_descr1 varchar(255),
    tt_descr2 varchar(255),
    tt_grado decimal(19,4),
    tt_netto decimal(19,4),
    tt_qualita varchar(255),
    tt_riga int
);
CREATE TABLE tthhregistri (
    codditt varchar(12),
    instid int,
    tb_carico decimal(19,4),
    tb_categoriaarticolo varchar(255),
    tb_codart varchar(255),
    tb_conto int,
    tb_documento varchar(255),
    tb_elencovasi varchar(255),
    tb_idtelematico varchar(255),
    tb_idtelematicocert varchar(255),
    tb_lotto int,
    tb_numcertificato varchar(255),
    tb_numlotto varchar(255),
    tb_numoperazione varchar(255),
    tb_precedente decimal(19,4),
    tb_rigaoperazione varchar(255),
    tb_saldo decimal(19,4),
    tb_scarico decimal(19,4),
    tb_tipodocumento varchar(255)
);
CREATE TABLE tthhst33 (
    codditt varchar(12),
    instid int,
    tt_citta varchar(255),
    tt_codfis varchar(255),
    tt_conto int,
    tt_descr1 varchar(255),
    tt_descr2 varchar(255),
    tt_netto decimal(19,4),
    tt_pariva varchar(255),
    tt_supvitata decimal(19,4)
);
CREATE TABLE tthhstconf (
    codditt varchar(12),
    instid int,
    tt_confronto varchar(255)
);
CREATE TABLE tthhstdaa (
    codditt varchar(12),
    instid int,
    tt_da varchar(255),
    tt_datareg datetime,
    tt_decade varchar(255),
    tt_prog int,
    tt_qta decimal(19,4),
    tt_rimasti varchar(255)
);
CREATE TABLE tthhstdisc (
    codditt varchar(12),
    instid int,
    tt_acuradi varchar(255),
    tt_anno int,
    tt_conto int,
    tt_datdoc datetime,
    tt_numdoc int,
    tt_sequenza varchar(255),
    tt_serie varchar(255),
    tt_tipork varchar(255),
    tt_vettor varchar(255)
);
CREATE TABLE tthhstetic (
    codditt varchar(12),
    instid int,
    tt_anno int,
    tt_codart varchar(255),
    tt_coddest varchar(255),
    tt_codhhcn varchar(255),
    tt_conto int,
    tt_desart varchar(255),
    tt_etichetta varchar(255),
    tt_numdoc int,
    tt_serie varchar(255),
    tt_tipork varchar(255)
);
CREATE TABLE tthhstimb (
    codditt varchar(12),
    instid int,
    tt_codhhcn int,
    tt_colli decimal(19,4)
);
CREATE TABLE tthhstmi (
    codditt varchar(12),
    instid int,
    tt_alflotto varchar(255),
    tt_c1 decimal(19,4),
    tt_c10 decimal(19,4),
    tt_c2 decimal(19,4),
    tt_c3 decimal(19,4),
    tt_c4 decimal(19,4),
    tt_c5 decimal(19,4),
    tt_c6 decimal(19,4),
    tt_c7 decimal(19,4),
    tt_c8 decimal(19,4),
    tt_c9 decimal(19,4),
    tt_calo decimal(19,4),
    tt_causale varchar(255),
    tt_codart varchar(255),
    tt_codcolore varchar(255),
    tt_codviti varchar(255),
    tt_datadoc datetime,
    tt_datpart datetime,
    tt_desart varchar(255),
    tt_desint varchar(255),
    tt_deslotto varchar(255),
    tt_deslottocar varchar(255),
    tt_dtpreplotto varchar(255),
    tt_dtscadlotto varchar(255),
    tt_idtel varchar(255),
    tt_imbot varchar(255),
    tt_lotto varchar(255),
    tt_lottocar varchar(255),
    tt_lottox varchar(255),
    tt_lottoxcar varchar(255),
    tt_massavol decimal(19,4),
    tt_note varchar(255),
    tt_notelotto varchar(255),
    tt_numdoc int,
    tt_prel varchar(255),
    tt_progr int,
    tt_serie varchar(255),
    tt_tiporiga int,
    tt_ubicaz varchar(255),
    tt_vasca varchar(255)
);
CREATE TABLE tthhstmiste (
    codditt varchar(12),
    instid int,
    tt_acuradi varchar(255),
    tt_codart varchar(255),
    tt_codcn varchar(255),
    tt_colli decimal(19,4),
    tt_confronto varchar(255),
    tt_mista varchar(255),
    tt_numconf varchar(255),
    tt_peso varchar(255),
    tt_qta decimal(19,4),
    tt_vettor varchar(255)
);
CREATE TABLE tthhstmp (
    codditt varchar(12),
    instid int,
    tt_carico decimal(19,4),
    tt_codmaga varchar(255),
    tt_codviti varchar(255),
    tt_scarico decimal(19,4)
);
CREATE TABLE tthhstmr (
    codditt varchar(12),
    instid int,
    tt_carico decimal(19,4),
    tt_codmaga int,
    tt_codviti int,
    tt_scarico decimal(19,4)
);
CREATE TABLE tthhstvi (
    codditt varchar(12),
    instid int,
    mc_anno int,
    mc_causale varchar(255),
    mc_codart varchar(255),
    mc_coduva varchar(255),
    mc_datadoc datetime,
    mc_datareg datetime,
    mc_destelematico varchar(255),
    mc_lotto varchar(255),
    mc_massavol decimal(19,4),
    mc_numdoc int,
    mc_numpar int,
    mc_numreg int,
    mc_quant decimal(19,4),
    mc_serie varchar(255),
    mc_tipo varchar(255),
    mc_tipodoc varchar(255)
);
CREATE TABLE tthhstvini (
    codditt varchar(12),
    instid int,
    tt_codhhar varchar(255),
    tt_qta decimal(19,4)
);
CREATE TABLE tthhstvr (
    codditt varchar(12),
    instid int,
    tt_carico decimal(19,4) DEFAULT 0,
    tt_codart varchar(255),
    tt_destelematico varchar(255),
    tt_precedente decimal(19,4) DEFAULT 0,
    tt_scarico decimal(19,4) DEFAULT 0
);
CREATE TABLE tthhstvuo (
    codditt varchar(12),
    instid int,
    tt_alffat varchar(255),
    tt_annfat varchar(255),
    tt_anno int,
    tt_codart varchar(255),
    tt_conto int,
    tt_datdoc datetime,
    tt_datreg datetime,
    tt_flreg varchar(255),
    tt_numdoc int,
    tt_numfat varchar(255),
    tt_prezzo decimal(19,4),
    tt_quant decimal(19,4),
    tt_riga int,
    tt_serie varchar(255),
    tt_tipo varchar(255),
    tt_tipork varchar(255),
    tt_tiporkfat varchar(255)
);
CREATE TABLE tthhstvuor (
    codditt varchar(12),
    instid int,
    tt_codart varchar(255),
    tt_quantcons decimal(19,4),
    tt_quantresi decimal(19,4),
    tt_valcons decimal(19,4),
    tt_valresi decimal(19,4)
);

-- ---------------------------------------------------------------------------------------------
-- Host standard classes (stubs/Host: CLEMGDOCU/CLEVEBOLL/CLEORGSOR/CLEREGSRE/CLEORGNNP): the
-- work table of the order generation and the document columns the customisations read and write
-- through the entities' et_/ec_ rows (TESTMAG tm_, MOVMAG mm_, TESTORD td_, MOVORD mo_, and the
-- 60 empties slots of TESTMAGC).
-- ---------------------------------------------------------------------------------------------
CREATE TABLE ttoltomo (
    codditt varchar(12),
    instid int,
    tt_riga int,
    tt_tipork varchar(1),
    tt_anno smallint,
    tt_serie varchar(3),
    tt_numord int,
    tt_stato int,
    PRIMARY KEY (codditt, instid, tt_riga));
ALTER TABLE testmag ADD COLUMN tm_flboll varchar(1);
ALTER TABLE testmag ADD COLUMN tm_hhaggcontrop varchar(1);
ALTER TABLE testmag ADD COLUMN tm_hhannodis smallint;
ALTER TABLE testmag ADD COLUMN tm_hhprogdis int;
ALTER TABLE testmag ADD COLUMN tm_hhseqdis int;
ALTER TABLE movmag ADD COLUMN mm_hhflrigaconf varchar(1);
ALTER TABLE movmag ADD COLUMN mm_hhrifrigatpbf int;
ALTER TABLE testord ADD COLUMN td_abi int;
ALTER TABLE testord ADD COLUMN td_annotco smallint;
ALTER TABLE testord ADD COLUMN td_aspetto varchar(255);
ALTER TABLE testord ADD COLUMN td_banc1 varchar(255);
ALTER TABLE testord ADD COLUMN td_banc2 varchar(255);
ALTER TABLE testord ADD COLUMN td_cab int;
ALTER TABLE testord ADD COLUMN td_cambio decimal(19,6);
ALTER TABLE testord ADD COLUMN td_caustra smallint;
ALTER TABLE testord ADD COLUMN td_codagen2 smallint;
ALTER TABLE testord ADD COLUMN td_codaspe varchar(3);
ALTER TABLE testord ADD COLUMN td_codbanc smallint;
ALTER TABLE testord ADD COLUMN td_codcena int;
ALTER TABLE testord ADD COLUMN td_codcfam varchar(255);
ALTER TABLE testord ADD COLUMN td_codcli int;
ALTER TABLE testord ADD COLUMN td_coddest2 int;
ALTER TABLE testord ADD COLUMN td_coddivi smallint;
ALTER TABLE testord ADD COLUMN td_codese smallint;
ALTER TABLE testord ADD COLUMN td_codpaga smallint;
ALTER TABLE testord ADD COLUMN td_codstag smallint;
ALTER TABLE testord ADD COLUMN td_commeca int;
ALTER TABLE testord ADD COLUMN td_contfatt int;
ALTER TABLE testord ADD COLUMN td_datapag datetime;
ALTER TABLE testord ADD COLUMN td_datdoc datetime;
ALTER TABLE testord ADD COLUMN td_datpar datetime;
ALTER TABLE testord ADD COLUMN td_flboll varchar(1);
ALTER TABLE testord ADD COLUMN td_flspinc varchar(1);
ALTER TABLE testord ADD COLUMN td_listino smallint;
ALTER TABLE testord ADD COLUMN td_magaz smallint;
ALTER TABLE testord ADD COLUMN td_magaz2 smallint;
ALTER TABLE testord ADD COLUMN td_note varchar(255);
ALTER TABLE testord ADD COLUMN td_opnome varchar(255);
ALTER TABLE testord ADD COLUMN td_porto varchar(1);
ALTER TABLE testord ADD COLUMN td_riferim varchar(255);
ALTER TABLE testord ADD COLUMN td_scont1 decimal(19,4);
ALTER TABLE testord ADD COLUMN td_scont2 decimal(19,4);
ALTER TABLE testord ADD COLUMN td_scopag decimal(19,4);
ALTER TABLE testord ADD COLUMN td_scorpo varchar(1);
ALTER TABLE testord ADD COLUMN td_subcommeca varchar(2);
ALTER TABLE testord ADD COLUMN td_tipobf smallint;
ALTER TABLE testord ADD COLUMN td_ultagg datetime;
ALTER TABLE testord ADD COLUMN td_valuta smallint;
ALTER TABLE testord ADD COLUMN td_vettor2 int;
ALTER TABLE movord ADD COLUMN mo_controp int;
ALTER TABLE movord ADD COLUMN mo_magaz2 smallint;
ALTER TABLE movord ADD COLUMN mo_stasino varchar(1);
ALTER TABLE movord ADD COLUMN mo_ultagg datetime;
ALTER TABLE movord ADD COLUMN mo_unmis varchar(3);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto1 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto1 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto1 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto1 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto1 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto1 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto2 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto2 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto2 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto2 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto2 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto2 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto3 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto3 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto3 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto3 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto3 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto3 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto4 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto4 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto4 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto4 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto4 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto4 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto5 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto5 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto5 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto5 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto5 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto5 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto6 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto6 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto6 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto6 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto6 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto6 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto7 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto7 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto7 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto7 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto7 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto7 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto8 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto8 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto8 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto8 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto8 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto8 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto9 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto9 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto9 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto9 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto9 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto9 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto10 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto10 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto10 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto10 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto10 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto10 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto11 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto11 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto11 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto11 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto11 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto11 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto12 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto12 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto12 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto12 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto12 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto12 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto13 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto13 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto13 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto13 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto13 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto13 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto14 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto14 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto14 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto14 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto14 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto14 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto15 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto15 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto15 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto15 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto15 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto15 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto16 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto16 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto16 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto16 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto16 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto16 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto17 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto17 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto17 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto17 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto17 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto17 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto18 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto18 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto18 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto18 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto18 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto18 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto19 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto19 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto19 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto19 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto19 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto19 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto20 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto20 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto20 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto20 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto20 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto20 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto21 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto21 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto21 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto21 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto21 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto21 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto22 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto22 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto22 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto22 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto22 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto22 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto23 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto23 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto23 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto23 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto23 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto23 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto24 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto24 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto24 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto24 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto24 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto24 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto25 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto25 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto25 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto25 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto25 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto25 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto26 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto26 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto26 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto26 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto26 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto26 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto27 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto27 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto27 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto27 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto27 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto27 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto28 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto28 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto28 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto28 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto28 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto28 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto29 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto29 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto29 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto29 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto29 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto29 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto30 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto30 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto30 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto30 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto30 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto30 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto31 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto31 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto31 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto31 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto31 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto31 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto32 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto32 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto32 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto32 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto32 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto32 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto33 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto33 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto33 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto33 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto33 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto33 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto34 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto34 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto34 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto34 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto34 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto34 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto35 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto35 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto35 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto35 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto35 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto35 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto36 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto36 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto36 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto36 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto36 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto36 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto37 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto37 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto37 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto37 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto37 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto37 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto38 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto38 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto38 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto38 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto38 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto38 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto39 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto39 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto39 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto39 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto39 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto39 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto40 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto40 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto40 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto40 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto40 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto40 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto41 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto41 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto41 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto41 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto41 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto41 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto42 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto42 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto42 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto42 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto42 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto42 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto43 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto43 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto43 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto43 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto43 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto43 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto44 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto44 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto44 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto44 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto44 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto44 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto45 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto45 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto45 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto45 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto45 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto45 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto46 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto46 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto46 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto46 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto46 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto46 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto47 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto47 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto47 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto47 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto47 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto47 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto48 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto48 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto48 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto48 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto48 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto48 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto49 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto49 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto49 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto49 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto49 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto49 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto50 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto50 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto50 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto50 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto50 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto50 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto51 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto51 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto51 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto51 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto51 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto51 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto52 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto52 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto52 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto52 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto52 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto52 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto53 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto53 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto53 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto53 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto53 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto53 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto54 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto54 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto54 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto54 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto54 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto54 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto55 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto55 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto55 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto55 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto55 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto55 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto56 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto56 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto56 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto56 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto56 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto56 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto57 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto57 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto57 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto57 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto57 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto57 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto58 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto58 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto58 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto58 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto58 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto58 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto59 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto59 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto59 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto59 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto59 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto59 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhvuoto60 varchar(18);
ALTER TABLE testmagc ADD COLUMN tm_hhdesvuoto60 varchar(40);
ALTER TABLE testmagc ADD COLUMN tm_hhprzvuoto60 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhprecvuoto60 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhconsvuoto60 decimal(19,4);
ALTER TABLE testmagc ADD COLUMN tm_hhresovuoto60 decimal(19,4);
-- end of the host standard classes' block

-- TELE, MOCA and PAMC: columns their SQL and rows read that the tables above lack.
ALTER TABLE tabhhva ADD COLUMN tb_capacita decimal(19,4);
ALTER TABLE tabhhpamc ADD COLUMN pmc_codart varchar(50);
ALTER TABLE tabtpbf ADD COLUMN tb_tmagazz smallint;
ALTER TABLE tabmaga ADD COLUMN tb_magconto int;
-- end of the TELE/MOCA/PAMC block

-- HHVI, HHCN, RECS, HHRI, DIBE and HHLC: columns their SQL and rows read that the tables above lack.
ALTER TABLE tabhhcn ADD COLUMN tb_pezzi int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codfiem int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codfiri int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codddtem int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codddtri int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codcorem int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codnadem int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codnacem int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codnacri int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codcp int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codsp int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codnp int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codbmi int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codop int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codof int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codp int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codic int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codit int;
ALTER TABLE tabhhdibe ADD COLUMN tb_codip int;
ALTER TABLE testhhdaa ADD COLUMN tm_hhdatdoc datetime;
ALTER TABLE testhhdaa ADD COLUMN tm_hhdatfat datetime;
ALTER TABLE testhhdaa ADD COLUMN tm_hhdatacalce datetime;
ALTER TABLE testhhdaa ADD COLUMN tm_hhdatachiusura datetime;
ALTER TABLE movmag ADD COLUMN mm_numprogressivodaa int;
-- end of the HHVI/HHCN/RECS/HHRI/DIBE/HHLC block
-- HHRC: work tables of the MCR register prints, filled by the stored procedure SPStampaMCR;
-- the project's SQL and the reports' selection name only these columns.
CREATE TABLE tthhmmcr (
    codditt varchar(12),
    instid int
);
CREATE TABLE tthhrmcr (
    codditt varchar(12),
    instid int
);

-- VEHHED and COFA: columns their SQL and rows read that the tables above lack.
ALTER TABLE tabanaz ADD COLUMN tb_uffiva varchar(255);
ALTER TABLE tabanaz ADD COLUMN tb_reanum varchar(255);
ALTER TABLE tabanaz ADD COLUMN tb_reacapsoc decimal(19,4);
ALTER TABLE tabtpbf ADD COLUMN tb_new506 varchar(1);
ALTER TABLE tabtpbf ADD COLUMN tb_tcaumag smallint;
ALTER TABLE tabtpbf ADD COLUMN tb_vcodcen int;
ALTER TABLE tabtpbf ADD COLUMN tb_causec smallint;
ALTER TABLE tabtpbf ADD COLUMN tb_testci varchar(1);
ALTER TABLE tabcauc ADD COLUMN tb_codcauc int;
-- end of the VEHHED/COFA block

-- CLFVEBOLL/CLHVEBOLL: a customer's points promotion rows (PromoApri/PromoSalva). No file
-- names its columns: the customer and row number key them; date, description and points hold a row.
CREATE TABLE movhhpromo (
    codditt varchar(12),
    mpr_conto int,
    mpr_riga int,
    mpr_data datetime,
    mpr_descr varchar(50),
    mpr_punti decimal(19,4),
    PRIMARY KEY (codditt, mpr_conto, mpr_riga)
);
-- CLFVEBOLL: the steps of a document type (TABHHTPBF) are read by the type's code.
ALTER TABLE tabhhtpbf ADD COLUMN tbf_codtpbf smallint;
-- FRMMGANLO: the company's lot option (ac_lotti2 'S': new lot numbering).
CREATE TABLE anaditac (
    codditt varchar(12),
    ac_lotti2 varchar(1),
    PRIMARY KEY (codditt)
);
-- end of the CLFVEBOLL/FRMMGANLO block
