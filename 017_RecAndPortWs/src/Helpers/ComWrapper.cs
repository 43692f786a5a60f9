/*
 * Runs one XML request through a class looked up by ProgId and returns the XML that the class
 * writes back. StandardRequest builds the ProgId from the fixed prefix "GPADMBO" and a method
 * name, resolves the type through GetTypeFromProgID, creates an instance and calls its XMLRequest
 * method with the request passed by reference. The request and the response are logged at debug
 * level, and MaskData masks both first when sensitiveData is set. If the object is a COM object,
 * it is released in the finally block.
 */
using log4net;
using System;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs.Helpers
{
    public class ComWrapper : IComWrapper
    {
        private readonly ILog Logger;
        private readonly IDataMasker DataMasker;

        /// <summary>
        /// Builds its own class-named logger and a new DataMasker; the second constructor takes
        /// both from the caller instead.
        /// </summary>
        public ComWrapper()
        {
            Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
            DataMasker = new DataMasker();
        }

        public ComWrapper(ILog logger, IDataMasker dataMasker)
        {
            Logger = logger;
            DataMasker = dataMasker;
        }

        /// <summary>
        /// Returns data untouched unless sensitiveData is set. When it is set, the masked text is
        /// whatever MaskXmlData writes to its out parameter, and the method's return value is
        /// ignored.
        /// </summary>
        private string MaskData(string data, bool sensitiveData)
        {
            string maskedData = data;
            if (sensitiveData)
                DataMasker.MaskXmlData(data, out maskedData);

            return maskedData;
        }

        // Without a COM registry (Mono) the class is found by its ProgId in the assembly named after its library.
        private static Type GetTypeFromProgID(string progId)
        {
            // A null lookup or a NotImplementedException falls through to the assembly search
            // below.
            try
            {
                var type = Type.GetTypeFromProgID(progId);
                if (type != null)
                    return type;
            }
            catch (NotImplementedException) { }
            // The assembly name is the text before the first dot, so "GPADMBO.XMLInterface" loads
            // "GPADMBO". If no type carries a matching ProgIdAttribute, this returns null and
            // Activator.CreateInstance then throws inside StandardRequest's catch.
            return Assembly.Load(progId.Split('.')[0]).GetTypes().FirstOrDefault(t => t.GetCustomAttribute<ProgIdAttribute>()?.Value == progId);
        }

        public String StandardRequest(String xmlRequest, String method = "", bool sensitiveData = false)
        {
            // Starts as the request because XMLRequest reads it and overwrites it through the ref
            // argument.
            String xmlResponse = xmlRequest;

            String standardReturnData = String.Empty;
            String orgType = "GPADMBO";
            String methodUsed;
            dynamic comObject = null;

            // An empty method gives the ProgId "GPADMBO.XMLInterface", and method "X" gives
            // "GPADMBO.X".
            if (method == String.Empty)
                methodUsed = "XMLInterface";
            else
                methodUsed = method;

            string ProgIDA = orgType + "." + methodUsed;

            try
            {
                var maskedXmlData = MaskData(xmlRequest, sensitiveData);
                Logger.Debug("StandardRequest:" + ProgIDA + ":XML request string:" + maskedXmlData);

                Type objType = GetTypeFromProgID(ProgIDA);
                comObject = Activator.CreateInstance(objType);

                // XMLRequest is the function in the COM object that is being called here
                comObject.XMLRequest(ref xmlResponse);

                standardReturnData = xmlResponse;
                var maskedReturnData = MaskData(standardReturnData, sensitiveData);
                Logger.Debug("StandardRequest:" + ProgIDA + ":XML return data string:" + maskedReturnData);
            }
            catch (System.Exception excep)
            {
                // The result stays empty for any exception thrown before the response is copied.
                Logger.Error("ERROR:StandardRequest:" + ProgIDA + "Exception Message:" + excep.Message );
            }
            finally
            {
                if (comObject != null && Marshal.IsComObject(comObject))
                    Marshal.ReleaseComObject(comObject);
            }

            return standardReturnData;
        }
    }
}
