using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;

namespace AcciseAuto.ModelDB
{
    /// <summary>
    /// One property of the Business register: levels 1 and 2 and the name identify it.
    /// </summary>
    [Table("REGPROP")]
    public class REGPROP
    {
        [Key]
        [Column(Order = 0)]
        public string rp_liv1 { get; set; }

        [Key]
        [Column(Order = 1)]
        public string rp_liv2 { get; set; }

        [Key]
        [Column(Order = 2)]
        public string rp_nomprop { get; set; }

        public string rp_valprop { get; set; }
    }
}
