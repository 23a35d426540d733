using System.Data.Entity;

namespace AcciseAuto.ModelDB
{
    /// <summary>
    /// Company database (SQL Server) as CAccise reads it: the excise movements and guarantees still
    /// to be sent, and the excise settings table. The connection string comes from the caller.
    /// </summary>
    public class AZIENDADB : DbContext
    {
        static AZIENDADB()
        {
            // The company database exists already: nothing is created or migrated from here.
            Database.SetInitializer<AZIENDADB>(null);
        }

        public AZIENDADB(string pConnessione)
            : base(pConnessione)
        { }

        public virtual DbSet<MOVHHDAA> dsMOVHHDAA { get; set; }
        public virtual DbSet<MOVHHACC> dsMOVHHACC { get; set; }
        public virtual DbSet<TABHHDIBE> dsTABHHDIBE { get; set; }
    }
}
