namespace JalvoRia.Xls
{
	/// <summary>
	/// RKRECƋLpZ\ƂpCܴDClass
	/// </summary>
	internal class CellReadCtrl {
		public CellReadCtrl() { 
			// Shares Init so new instances start in the same empty state.
			Init();
		}
		internal void Init(){
			multiRKCount=0;
			sx=0;
			sy=0;
			ex=0;
			rkCount=0;
			// Every reset allocates a fresh 256-entry array, dropping earlier entries.
			rkRec=new RKREC[256];
		}
		/// <summary>
		/// MULRK̃J
		/// </summary>
		internal int multiRKCount;
		internal int sx;
		internal int sy;
		internal int ex;
		/// <summary>
		/// RǨ
		/// </summary>
		internal int rkCount;
		/// <summary>
		/// RK̃CfbNX
		/// </summary>
		internal RKREC[] rkRec;
	}
}
