#pragma warning disable 1591

namespace SytaVan.My {
    /// <summary>
    /// Questa classe si occupa degli eventi, comportamenti e impostazioni predefiniti a livello di applicazione.
    /// </summary>
    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "8.0.0.0")]
    internal class MyApplication : global::Microsoft.VisualBasic.ApplicationServices.ApplicationBase {
        
        /// <summary>
        /// Un costruttore pubblico per la classe MyApplication.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public MyApplication() {
        }
    }
}
#pragma warning restore 1591
