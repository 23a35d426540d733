using System.Data.Entity;

namespace AcciseAuto.ModelDB
{
    /// <summary>
    /// Business Arcproc database (SQL Server): only the property register that CAccise reads.
    /// </summary>
    public class ARCPROCDB : DbContext
    {
        static ARCPROCDB()
        {
            Database.SetInitializer<ARCPROCDB>(null);
        }

        public ARCPROCDB(string pConnessione)
            : base(pConnessione)
        { }

        public virtual DbSet<REGPROP> dsREGPROP { get; set; }
    }
}
