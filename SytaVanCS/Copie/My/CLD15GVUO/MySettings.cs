/*
 * Holds one synchronized instance of the application settings, created on first use of the class
 * and reached through Default.
 */
namespace SytaVan.My {
    
    
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10" +
        ".0.0")]
    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
    internal sealed partial class MySettings : global::System.Configuration.ApplicationSettingsBase {
        
        /// <summary>
        /// Synchronized wraps the instance so its settings access is thread-safe; every caller of
        /// Default shares this same object.
        /// </summary>
        private static MySettings defaultInstance = ((MySettings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new MySettings())));
        
        #region Construttori Personalizzati
        
        public MySettings() {
        }
        #endregion
        public static MySettings Default {
            get {
                return defaultInstance;
            }
        }
    }
}
