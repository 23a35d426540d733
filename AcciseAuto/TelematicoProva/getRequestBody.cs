using System.ComponentModel;
using System.Diagnostics;
using System.ServiceModel;

namespace AcciseAuto.TelematicoProva
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [DebuggerStepThroughAttribute()]
    [EditorBrowsableAttribute(EditorBrowsableState.Advanced)]
    [System.Runtime.Serialization.DataContractAttribute(Namespace = "")]
    public class getRequestBody
    {

        [System.Runtime.Serialization.DataMemberAttribute(Order = 0)]
        public string fileName;

        public getRequestBody()
        {
        }

        public getRequestBody(string fileName)
        {
            this.fileName = fileName;
        }
    }
}
