/*
 * Entity codes matched as text against ENTITY values; each constant equals its own name.
 */
using System.Web;

namespace RecAndPortWs.Constants
{
    public static class Entity
    {
        //-- QUERY Entities
        public const string PNLVACANT = "PNLVACANT";

        //-- Capture Format entities
        public const string PAYAUDDET = "PAYAUDDET";
        public const string PNLEMPABS = "PNLEMPABS";
    }
}
