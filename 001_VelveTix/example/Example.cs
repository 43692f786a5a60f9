// Example COM caller of VelveTix: what the scheduler does with CreateObject("VelveTix.ReportPacks"):
// SchedulerCallIn("REPORTPACKS", {environment, "REPORT_PACK_ID=<pack>", ...}, errorLog), the
// environment being the session's JSEnvironment.objEnvironment (built here from the configuration
// file as the desktop builds it). The report server is the ADMCNTRL setting ADM SSRSURL.
// Run with the database up (database/start.sh):
//   mono VelveTixExample.exe [pack id, default MONTHLY] [configuration file, default 015_SelvoZa/src/App.config]
using System;
using System.IO;
using VelveTix;

namespace VelveTixExample
{
    public static class Example
    {
        public static string ConfigPath = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../015_SelvoZa/src/App.config"));

        public static void Main(string[] args)
        {
            string packId = args.Length > 0 ? args[0] : "MONTHLY";
            if (args.Length > 1) ConfigPath = args[1];
            ReportPacks._ReportPacks reportPacks = new ReportPacks();
            Console.WriteLine("RunReportPack(\"\", \"\") = " + reportPacks.RunReportPack("", ""));
            string errorLog = string.Empty;
            try
            {
                object result = RunPack(packId, ref errorLog);
                Console.WriteLine("SchedulerCallIn(REPORTPACKS, " + packId + ") = " + result + (errorLog == string.Empty ? "" : ": " + errorLog));
            }
            catch (Exception ex)
            {
                Console.WriteLine("SchedulerCallIn(REPORTPACKS, " + packId + ") failed: " + ex.Message);
            }
        }

        /// <summary>The environment object of a session of the user ADMIN in company SELV.</summary>
        public static object NewEnvironment()
        {
            string args = "<VARIATION_ID>SELV</VARIATION_ID><USER_ID>ADMIN</USER_ID><CONFIG_PATH>" + ConfigPath + "</CONFIG_PATH>";
            if (!GarraRia.HRClassFunctions.gfncConnection(ref args)) throw new InvalidOperationException(GarraRia.HRGlobalFunctions.gfncGetArgument(args, "ERROR"));
            return GarraRia.GlobalEnvironment.mobjEnvironment;
        }

        public static object RunPack(string packId, ref string errorLog)
        {
            ReportPacks._ReportPacks reportPacks = new ReportPacks();
            object[] parameters = { NewEnvironment(), "REPORT_PACK_ID=" + packId, "", "", "", "", "", "", "", "" };
            return reportPacks.SchedulerCallIn("REPORTPACKS", parameters, ref errorLog);
        }
    }
}
