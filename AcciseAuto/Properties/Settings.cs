/*
 * Reads read-only, application-scoped values from the configuration file through
 * ApplicationSettingsBase. Each property fetches its value by name through the base indexer and
 * casts it to its declared type. When the config file has no entry, the DefaultSettingValue
 * attribute supplies the value: "1" for the short, "0" for the int and "" for every string. No
 * property has a setter, so nothing here writes values back.
 */
namespace AcciseAuto.Properties
{
    /// <summary>
    /// Application settings of AcciseAuto (AcciseAuto.exe.config, section applicationSettings):
    /// the excise data CAccise uses when the company has no TABHHDIBE record 1.
    /// </summary>
    internal sealed partial class Settings : global::System.Configuration.ApplicationSettingsBase
    {
        /// <summary>
        /// Synchronized wraps the single instance so concurrent readers share it under a lock. It
        /// is built once, when the class is first used, and the config values are loaded on the
        /// first property access.
        /// </summary>
        private static Settings defaultInstance = ((Settings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new Settings())));

        /// <summary>
        /// Callers read every value through this shared instance, for example
        /// Settings.Default.CodiceAccisa.
        /// </summary>
        public static Settings Default
        {
            get { return defaultInstance; }
        }

        /// <summary>
        /// The indexer key must match the property name exactly; a different string throws
        /// SettingsPropertyNotFoundException when the getter runs. With the default "", an absent
        /// entry reads as an empty string, not as null.
        /// </summary>
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string CartellaDestinazione
        {
            get { return ((string)(this["CartellaDestinazione"])); }
        }

        /// <summary>
        /// Declared as short, so the text "1" from the default or the config file is converted to
        /// the short 1 before the cast. The config text must therefore be a whole number between
        /// -32768 and 32767.
        /// </summary>
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("1")]
        public short ProgressivoSede
        {
            get { return ((short)(this["ProgressivoSede"])); }
        }

        /// <summary>
        /// The same rule applies to an int: with no entry, the default "0" gives 0, which a caller
        /// cannot tell apart from an explicit 0 in the file.
        /// </summary>
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("0")]
        public int TipologiaGaranti
        {
            get { return ((int)(this["TipologiaGaranti"])); }
        }

        /// <summary>
        /// The string settings from here to the end all share the default "", so an unset entry and
        /// an empty one read the same.
        /// </summary>
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string TipoImballaggio
        {
            get { return ((string)(this["TipoImballaggio"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string TipologiaGaranziaSpeditore
        {
            get { return ((string)(this["TipologiaGaranziaSpeditore"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string CodiceFiscalePartitaIva
        {
            get { return ((string)(this["CodiceFiscalePartitaIva"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string CodiceUA
        {
            get { return ((string)(this["CodiceUA"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string SezioneDoganale
        {
            get { return ((string)(this["SezioneDoganale"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string CodiceAccisa
        {
            get { return ((string)(this["CodiceAccisa"])); }
        }

        /// <summary>
        /// The Speditore values down to SpeditoreCitta give the shipper's name and address: name,
        /// street, house number, postal code and city, each read on its own.
        /// </summary>
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string SpeditoreDenominazione
        {
            get { return ((string)(this["SpeditoreDenominazione"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string SpeditoreIndirizzo
        {
            get { return ((string)(this["SpeditoreIndirizzo"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string SpeditoreNumeroCivico
        {
            get { return ((string)(this["SpeditoreNumeroCivico"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string SpeditoreCAP
        {
            get { return ((string)(this["SpeditoreCAP"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string SpeditoreCitta
        {
            get { return ((string)(this["SpeditoreCitta"])); }
        }

        /// <summary>
        /// The LuogoSpedizione group holds the place of dispatch in the same shape, plus its
        /// identifying code and its name.
        /// </summary>
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string LuogoSpedizioneCodiceIdentificativo
        {
            get { return ((string)(this["LuogoSpedizioneCodiceIdentificativo"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string LuogoSpedizioneDenominazione
        {
            get { return ((string)(this["LuogoSpedizioneDenominazione"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string LuogoSpedizioneIndirizzo
        {
            get { return ((string)(this["LuogoSpedizioneIndirizzo"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string LuogoSpedizioneNumeroCivico
        {
            get { return ((string)(this["LuogoSpedizioneNumeroCivico"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string LuogoSpedizioneCAP
        {
            get { return ((string)(this["LuogoSpedizioneCAP"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string LuogoSpedizioneCitta
        {
            get { return ((string)(this["LuogoSpedizioneCitta"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string CodiceUfficioDoganale
        {
            get { return ((string)(this["CodiceUfficioDoganale"])); }
        }

        /// <summary>
        /// UtenteTelematico, PasswordTelematico, FileCertificato and PasswordKeystore hold the
        /// telematic user and the signing certificate. Being application-scoped, they change only
        /// by editing the config file, and once loaded they stay cached in the instance.
        /// </summary>
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string UtenteTelematico
        {
            get { return ((string)(this["UtenteTelematico"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string PasswordTelematico
        {
            get { return ((string)(this["PasswordTelematico"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string FileCertificato
        {
            get { return ((string)(this["FileCertificato"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string PasswordKeystore
        {
            get { return ((string)(this["PasswordKeystore"])); }
        }

        /// <summary>
        /// The last of the string settings: like the others it has no setter, so code cannot change
        /// it at run time.
        /// </summary>
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("")]
        public string ContoGaranziaSpeditore
        {
            get { return ((string)(this["ContoGaranziaSpeditore"])); }
        }
    }
}
