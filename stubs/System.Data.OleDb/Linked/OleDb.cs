// Stand-in for the OLE DB provider of System.Data (stubs/System.Data.OleDb): the names the code
// makes. Compiled into each project that makes OLE DB objects, where these internal types are
// taken in place of System.Data's, which Mono does not implement.
namespace System.Data.OleDb
{
	internal class OleDbConnection : StandInConnection
	{
		public OleDbConnection(string connectionString = "") : base(connectionString) { }
	}

	internal class OleDbCommand : StandInCommand
	{
		public OleDbCommand(string cmdText = "") : base(cmdText) { }
	}

	internal class OleDbDataAdapter : StandInDataAdapter
	{
		public OleDbDataAdapter(OleDbCommand selectCommand = null) : base(selectCommand) { }
	}
}
