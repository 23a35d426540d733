using DevExpress.XtraEditors;
using DevExpress.Data;
using System.Windows.Forms;

namespace SytaVan
{
    public partial class FROORGNNP : SytaVan.FRMORGNNP
    {

    }
}
