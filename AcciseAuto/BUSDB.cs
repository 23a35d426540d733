/*
 * Entity Framework context that opens the database named by the SQLDB connection string and
 * exposes ten tables as queryable sets.
 */
using System.Data.Entity;

namespace AcciseAuto
{
    public partial class BUSDB : DbContext
    {
        /// <summary>
        /// The "name=" form makes Entity Framework take the SQLDB entry from the application
        /// config, and it fails if that entry is absent.
        /// </summary>
        public BUSDB()
            : base("name=SQLDB")
        { }

        /// <summary>
        /// DbContext fills each settable DbSet property when constructed, so none needs
        /// initializing here.
        /// </summary>
        public virtual DbSet<anagra> anagras { get; set; }
        public virtual DbSet<artico> articoes { get; set; }
        public virtual DbSet<destdiv> destdivs { get; set; }
        public virtual DbSet<movmag> movmags { get; set; }
        public virtual DbSet<TABHHAL> TABHHALs { get; set; }
        public virtual DbSet<tabstat> tabstats { get; set; }
        public virtual DbSet<tabvett> tabvetts { get; set; }
        public virtual DbSet<TESTHHDAA> TESTHHDAAs { get; set; }
        public virtual DbSet<testmag> testmags { get; set; }
        public virtual DbSet<AcciseAuto.DataModel.tabhhvi> tabhhvis { get; set; }
    }
}
