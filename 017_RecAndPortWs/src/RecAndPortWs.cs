/*
 * Exposes a WCF web service whose operations mostly read a request body as a stream, turn its JSON
 * into XML through the JSON reader, pass that XML to one business object and return that object's
 * string reply as a UTF-8 stream. Form and update requests are routed further by
 * CallFormBusinessService and CallUpdateBusinessService. These pick a business object from the
 * form reference or the OPTION value in the XML. Vacancy and candidate lookups take their inputs
 * from the URL query string and mark their replies as JSON. Every operation reloads log4net
 * configuration before its first log line, and RawContentTypeMapper makes WCF hand JSON bodies
 * over as raw streams.
 */
using System;
using System.Collections.Specialized;
using System.IO;
using System.Linq;
using System.ServiceModel;
using System.ServiceModel.Activation;
using System.ServiceModel.Channels;
using System.ServiceModel.Web;
using System.Text;
using System.Reflection;
using log4net;
using log4net.Config;
using Newtonsoft.Json.Linq;
using RecAndPortWs.Business;
using RecAndPortWs.Helpers;
using RecAndPortWs.Interfaces;
using RecAndPortWs.Interfaces.Business;
using RecAndPortWs.Interfaces.Helpers;

namespace RecAndPortWs
{
    /// <summary>
    /// With Required mode, WCF activates this service only when the host runs with ASP.NET
    /// compatibility enabled; otherwise activation fails.
    /// </summary>
    [AspNetCompatibilityRequirements(RequirementsMode = AspNetCompatibilityRequirementsMode.Required)]

    public class RecAndPortWs : IRecAndPortWs
    {
        /// <summary>
        /// Each collaborator is readonly and is set only in one of the two constructors, so an
        /// instance keeps the same business objects for its whole life, and all operations below
        /// share them.
        /// </summary>
        private readonly ILog Logger;
        private readonly IVerifyUserBl VerifyUserBl;
        /// <summary>
        /// The JSON reader turns request streams into strings and those strings into XML; the XML
        /// reader then pulls routing values out of that XML for the two dispatch methods.
        /// </summary>
        private readonly IJsJsonReader JsonReader;
        private readonly IXmlReader XmlReader;
        private readonly IDiaryBl DiaryBl;
        private readonly IQueryBl QueryBl;
        private readonly IGetFormBl GetFormBl;
        private readonly IPayslipPeriodBl PayslipPeriodBl;
        private readonly IGetFinancialDocumentsBl GetFinancialDocumentsBl;
        private readonly IGetWebVersionBl GetWebVersionBl;
        private readonly IPasswordResetEmailBl PasswordResetEmailBl;
        private readonly IChangePasswordBl ChangePasswordBl;
        private readonly IPasswordResetBl PasswordResetBl;
        private readonly IMobileUpdatesBl MobileUpdatesBl;
        private readonly IGetApplicationVersionBl GetApplicationVersionBl;
        private readonly IGetVacanciesBl GetVacanciesBl;
        private readonly IGetVacancyBl GetVacancyBl;
        private readonly IGetVacancyApplicationBl GetVacancyApplicationBl;
        private readonly IUpdateNotesBl UpdateNotesBl;
        private readonly IGetNotesBl GetNotesBl;
        private readonly IGetReportNamesBl GetReportNamesBl;
        private readonly ISetAttachmentsBl SetAttachmentsBl;
        private readonly IReportsBl ReportsBl;
        private readonly IUpdateBl UpdateBl;
        private readonly IApplyForVacancyBl ApplyForVacancyBl;
        private readonly IGetLeaveBalanceBl GetLeaveBalanceBl;
        private readonly IGetAttachmentsBl GetAttachmentsBl;
        private readonly IP60PeriodBl P60PeriodBl;
        private readonly IGetCandidateVacancyStatusBl GetCandidateVacancyStatusBl;
        private readonly ISetCandidateStageBl SetCandidateStageBl;
        private readonly IWorkingPatternsBl WorkingPatternsBl;
        private readonly IAppointCandidateBl AppointCandidateBl;

        /// <summary>
        /// Builds every collaborator directly from its concrete class. The logger is named after
        /// the declaring type of this constructor, which is this service class.
        /// </summary>
        public RecAndPortWs()
        {
            Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
            XmlReader = new XmlReader();
            JsonReader = new JsJsonReader();
            VerifyUserBl = new VerifyUserBl();
            DiaryBl = new DiaryBl();
            QueryBl = new QueryBl();
            GetFormBl = new GetFormBl();
            PayslipPeriodBl = new PayslipPeriodBl();
            GetFinancialDocumentsBl = new GetFinancialDocumentsBl();
            GetWebVersionBl = new GetWebVersionBl();
            PasswordResetEmailBl = new PasswordResetEmailBl();
            ChangePasswordBl = new ChangePasswordBl();
            PasswordResetBl = new PasswordResetBl();
            MobileUpdatesBl = new MobileUpdatesBl();
            GetApplicationVersionBl = new GetApplicationVersionBl();
            GetVacanciesBl = new GetVacanciesBl();
            GetVacancyBl = new GetVacancyBl();
            GetVacancyApplicationBl = new GetVacancyApplicationBl();
            UpdateNotesBl = new UpdateNotesBl();
            GetNotesBl = new GetNotesBl();
            GetReportNamesBl = new GetReportNamesBl();
            SetAttachmentsBl = new SetAttachmentsBl();
            ReportsBl = new ReportsBl();
            UpdateBl = new UpdateBl();
            ApplyForVacancyBl = new ApplyForVacancyBl();
            GetLeaveBalanceBl = new GetLeaveBalanceBl();
            GetAttachmentsBl = new GetAttachmentsBl();
            P60PeriodBl = new P60PeriodBl();
            GetCandidateVacancyStatusBl = new GetCandidateVacancyStatusBl();
            SetCandidateStageBl = new SetCandidateStageBl();
            WorkingPatternsBl = new WorkingPatternsBl();
            AppointCandidateBl = new AppointCandidateBl();
        }

        /// <summary>
        /// Lets the caller supply every collaborator. The parameter order differs from the field
        /// order: near the end, the appoint-candidate object comes before the working-patterns
        /// object. Positional arguments must therefore follow this list, not the fields. No
        /// argument is checked for null, so a null one fails only when an operation first uses it.
        /// </summary>
        public RecAndPortWs(ILog logger, IVerifyUserBl verifyUserBusinessService, IDiaryBl diaryBl, IJsJsonReader jsonReader, IQueryBl queryBl,
        IGetFormBl formBl, IPayslipPeriodBl payslipPeriodBl, IXmlReader xmlReader, IGetFinancialDocumentsBl getPayslipBl,
        IGetWebVersionBl getWebVersionBl, IPasswordResetEmailBl passwordResetEmailBl, IChangePasswordBl changePasswordBl,
        IPasswordResetBl passwordResetBl, IMobileUpdatesBl mobileUpdatesBl, IGetApplicationVersionBl getApplicationVersionBl,
        IGetVacanciesBl getVacanciesBl, IGetVacancyBl getVacancyBl, IGetVacancyApplicationBl getVacancyApplicationBl,
        IUpdateNotesBl updateNotesBl, IGetNotesBl getNotesBl, IGetReportNamesBl getReportNamesBl, ISetAttachmentsBl setAttachmentsBl,
        IReportsBl reportsBl, IUpdateBl updateBl, IApplyForVacancyBl applyForVacancyBl, IGetLeaveBalanceBl getLeaveBalanceBl,
            IGetAttachmentsBl getAttachmentsBl, IP60PeriodBl p60PeriodBl,
            IGetCandidateVacancyStatusBl getCandidateVacancyStatusBl, ISetCandidateStageBl setCandidateStageBl,
            IAppointCandidateBl setAppointCandidateBl, IWorkingPatternsBl workingPatternsBl)
        {
            Logger = logger;
            VerifyUserBl = verifyUserBusinessService;
            DiaryBl = diaryBl;
            JsonReader = jsonReader;
            QueryBl = queryBl;
            GetFormBl = formBl;
            PayslipPeriodBl = payslipPeriodBl;
            XmlReader = xmlReader;
            GetFinancialDocumentsBl = getPayslipBl;
            GetWebVersionBl = getWebVersionBl;
            PasswordResetEmailBl = passwordResetEmailBl;
            ChangePasswordBl = changePasswordBl;
            PasswordResetBl = passwordResetBl;
            MobileUpdatesBl = mobileUpdatesBl;
            GetApplicationVersionBl = getApplicationVersionBl;
            GetVacanciesBl = getVacanciesBl;
            GetVacancyBl = getVacancyBl;
            GetVacancyApplicationBl = getVacancyApplicationBl;
            UpdateNotesBl = updateNotesBl;
            GetNotesBl = getNotesBl;
            GetReportNamesBl = getReportNamesBl;
            SetAttachmentsBl = setAttachmentsBl;
            ReportsBl = reportsBl;
            UpdateBl = updateBl;
            ApplyForVacancyBl = applyForVacancyBl;
            GetLeaveBalanceBl = getLeaveBalanceBl;
            GetAttachmentsBl = getAttachmentsBl;
            P60PeriodBl = p60PeriodBl;
            GetCandidateVacancyStatusBl = getCandidateVacancyStatusBl;
            SetCandidateStageBl = setCandidateStageBl;
            AppointCandidateBl = setAppointCandidateBl;
            WorkingPatternsBl = workingPatternsBl;
        }

        /// <summary>
        /// Chooses a read-side business object for XML already converted from a request body, and
        /// returns that object's reply unchanged.
        /// </summary>
        public string CallFormBusinessService(string xmlData)
        {
            var formRef = XmlReader.GetFormReference(xmlData);
            var option = XmlReader.GetElementValue(xmlData, "OPTION");
            // A non-empty form reference wins, and OPTION is used only when the form reference
            // equals the empty string. For example, form reference "" with OPTION "payslip" gives
            // "payslip", which ToUpper below turns into "PAYSLIP".
            var opt = !string.Equals(formRef, string.Empty) ? formRef : option;
            string result;
            // Matching is case-insensitive through ToUpper. Any value not listed below falls
            // through to GetFormBl.
            switch (opt.ToUpper())
            {
                case "PAYSLIP":
                    result = PayslipPeriodBl.GetPaySlipPeriods(xmlData);
                    break;
                case "P60":
                    result = P60PeriodBl.GetP60Periods(xmlData);
                    break;
                case "NOTES":
                    result = GetNotesBl.GetNotes(xmlData);
                    break;
                case "LEAVEBALANCE":
                    result = GetLeaveBalanceBl.GetLeaveBalance(xmlData);
                    break;
                case "GET_ATTACHMENTS":
                    result = GetAttachmentsBl.GetAttachments(xmlData);
                    break;
                default:
                    result = GetFormBl.GetForm(xmlData);
                    break;
            }
            return result;
        }

        /// <summary>
        /// Chooses a write-side business object by the same rule as CallFormBusinessService, but
        /// with its own labels. Both routing values are logged with bars around them, so empty or
        /// padded values show clearly in the log.
        /// </summary>
        public string CallUpdateBusinessService(string xmlData)
        {
            var formRef = XmlReader.GetFormReference(xmlData);
            var option = XmlReader.GetElementValue(xmlData, "OPTION");

            Logger.Debug(string.Format("CallUpdateBusinessService FORMREFERENCE:|{0}| OPTION:|{1}|", formRef, option));

            var opt = !string.Equals(formRef, string.Empty) ? formRef : option;
            string result;
            switch (opt.ToUpper())
            {
                // P60 and PAYSLIP share one handler here, whereas on the form side each has its
                // own period lookup.
                case "P60":
                case "PAYSLIP":
                    result = GetFinancialDocumentsBl.GetFinancialDocument(xmlData);
                    break;
                // This label is the singular NOTE, while the form side uses NOTES; an update
                // request carrying NOTES therefore falls through to UpdateBl.
                case "NOTE":
                    result = UpdateNotesBl.UpdateNotes(xmlData);
                    break;
                case "REPORT":
                    result = ReportsBl.Report(xmlData);
                    break;
                default:
                    result = UpdateBl.Update(xmlData);
                    break;
            }
            return result;
        }

        /// <summary>
        /// Reads the whole request stream to text, then converts that text to XML. sensitiveData
        /// goes only to the string step and sanitizeData only to the XML step.
        /// </summary>
        public string ConvertJsonStreamToXml(System.IO.Stream streamData, bool sensitiveData, bool sanitizeData)
        {
            var streamString = JsonReader.ConvertStreamToString(streamData, sensitiveData);
            var data = JsonReader.ConvertStringToDrarovikXML(streamString, sanitizeData);
            return data;
        }

        /// <summary>
        /// Defaults sanitizeData to false.
        /// </summary>
        public string ConvertJsonStreamToXml(System.IO.Stream streamData, bool sensitiveData)
        {
            return ConvertJsonStreamToXml(streamData, sensitiveData, false);
        }

        /// <summary>
        /// Defaults both flags to false; most operations that take a body use this form.
        /// </summary>
        public string ConvertJsonStreamToXml(System.IO.Stream streamData)
        {
            return ConvertJsonStreamToXml(streamData, false, false);
        }



        /// <summary>
        /// Uses the two-argument conversion, so the request is flagged sensitive while sanitizing
        /// stays off.
        /// </summary>
        public System.IO.Stream VerifyUser(System.IO.Stream streamData)
        {
            var isSensitive = true; //We want to mask the password in the request logs
            // log4net's parameterless Configure reads logging settings from the application
            // configuration file; each operation calls it before logging.
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: VerifyUser");
            var xmlData = ConvertJsonStreamToXml(streamData, isSensitive);
            var result = VerifyUserBl.VerifyUser(xmlData);
            // Encodes the reply as UTF-8. A MemoryStream built over a byte array starts at
            // position 0, so WCF sends the whole reply from its beginning; every stream-returning
            // operation ends this way.
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            Logger.Debug("EXIT: VerifyUser");
            return resultData;
        }

        /// <summary>
        /// Uses the flag-free conversion, so neither the sensitive nor the sanitize option is
        /// applied.
        /// </summary>
        public System.IO.Stream GetDiary(System.IO.Stream streamData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: GetDiary");
            var xmlData = ConvertJsonStreamToXml(streamData);
            var result = DiaryBl.GetDiary(xmlData);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            Logger.Debug("EXIT: GetDiary");
            return resultData;
        }

        public System.IO.Stream GetQuery(System.IO.Stream streamData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: GetQuery");
            var data = ConvertJsonStreamToXml(streamData);
            var result = QueryBl.GetQuery(data);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            Logger.Debug("EXIT: GetQuery");
            return resultData;
        }

        /// <summary>
        /// Full form-read path: convert the body with the given flags, then dispatch through
        /// CallFormBusinessService.
        /// </summary>
        public System.IO.Stream GetForm(System.IO.Stream streamData, bool sensitiveData, bool sanitizeData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: GetForm");
            var xmlData = ConvertJsonStreamToXml(streamData, sensitiveData, sanitizeData);
            var result = CallFormBusinessService(xmlData);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            Logger.Debug("EXIT: GetForm");
            return resultData;
        }

        /// <summary>
        /// Unlike ConvertJsonStreamToXml, the shorter GetForm and Update overloads default
        /// sanitizeData to true.
        /// </summary>
        public System.IO.Stream GetForm(System.IO.Stream streamData, bool sensitiveData)
        {
            return GetForm(streamData, sensitiveData, true);
        }

        public System.IO.Stream GetForm(System.IO.Stream streamData)
        {
            return GetForm(streamData, false, true);
        }

        /// <summary>
        /// Same shape as GetForm, but dispatches through CallUpdateBusinessService.
        /// </summary>
        public System.IO.Stream Update(System.IO.Stream streamData, bool sensitiveData, bool sanitizeData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: Update");
            var xmlData = ConvertJsonStreamToXml(streamData, sensitiveData, sanitizeData);
            var result = CallUpdateBusinessService(xmlData);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            Logger.Debug("EXIT: Update");
            return resultData;
        }

        public System.IO.Stream Update(System.IO.Stream streamData, bool sensitiveData)
        {
            return Update(streamData, sensitiveData, true);
        }

        public System.IO.Stream Update(System.IO.Stream streamData)
        {
            return Update(streamData, false, true);
        }

        /// <summary>
        /// Takes no request body. It sets the reply content type to JSON, which the body-reading
        /// operations above do not set themselves.
        /// </summary>
        public System.IO.Stream GetWebServiceVersion()
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: GetWebServiceVersion");
            var result = GetWebVersionBl.GetWebVersion();
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            WebOperationContext.Current.OutgoingResponse.ContentType =
                "application/json; charset=utf-8";
            Logger.Debug("EXIT: GetWebServiceVersion");
            return resultData;
        }

        /// <summary>
        /// Reports which token, if any, came in the request headers, without calling any business
        /// object.
        /// </summary>
        public System.IO.Stream GetIsTokenValid()
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: GetIsTokenValid");
            var result = "{\"Error\":\"No headers detected\"}";
            var token = "No token detected";
            var tokenType = "";
            // WebOperationContext.Current is available only during a WCF web call, so this read
            // and the later query-string reads must run inside one.
            NameValueCollection headers = WebOperationContext.Current.IncomingRequest.Headers;
            if (headers != null && headers.Count > 0)
            {
                // Authorization takes precedence over oauth_token. Example: the header
                // Authorization: Bearer abc gives {"Microsoft Token":"abc"}. Replace removes every
                // occurrence of "Bearer ", not only a leading one.
                if (headers["Authorization"] != null)
                {
                    token = headers["Authorization"].Replace("Bearer ", "");
                    tokenType = "Microsoft ";
                }
                else if (headers["oauth_token"] != null)
                {
                    token = headers["oauth_token"];
                    tokenType = "Oauth ";
                }
                // If headers are present but neither token header is, tokenType stays empty and
                // the reply is {"Token":"No token detected"}. The Error reply appears only when
                // the collection is null or empty.
                result = "{\"" + tokenType + "Token\":\"" + token + "\"}";
            }

            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            WebOperationContext.Current.OutgoingResponse.ContentType =
                "application/json; charset=utf-8";
            Logger.Debug("EXIT: GetIsTokenValid");

            return resultData;
        }

        /// <summary>
        /// Uses the plain conversion, so this request is not flagged sensitive.
        /// </summary>
        public System.IO.Stream PasswordResetEmail(System.IO.Stream streamData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: PasswordResetEmail");
            var xmlData = ConvertJsonStreamToXml(streamData);
            var result = PasswordResetEmailBl.PasswordwordResetEmail(xmlData);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            Logger.Debug("EXIT: PasswordResetEmail");
            return resultData;
        }

        public System.IO.Stream ChangePassword(System.IO.Stream streamData)
        {
            var isSensitive = true; //We want the request logs to mask the password
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: ChangePassword");
            var xmlData = ConvertJsonStreamToXml(streamData, isSensitive);
            var result = ChangePasswordBl.ChangePasword(xmlData);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            Logger.Debug("EXIT: ChangePassword");
            return resultData;
        }

        public System.IO.Stream PasswordReset(System.IO.Stream streamData)
        {
            var isSensitive = true; //We want the request logs to mask the password
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: PasswordReset");
            var xmlData = ConvertJsonStreamToXml(streamData, isSensitive);
            var result = PasswordResetBl.ResetPassword(xmlData);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            Logger.Debug("EXIT: PasswordReset");
            return resultData;
        }

        /// <summary>
        /// Converts inline instead of through ConvertJsonStreamToXml because the business call
        /// needs the original JSON text as well as the XML; both flags are off.
        /// </summary>
        public System.IO.Stream MobileUpdates(System.IO.Stream streamData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: MobileUpdates");
            var streamString = JsonReader.ConvertStreamToString(streamData, false);
            var xmlData = JsonReader.ConvertStringToDrarovikXML(streamString, false);
            var result = MobileUpdatesBl.MobileUpdate(xmlData, streamString);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            Logger.Debug("EXIT: MobileUpdates");
            return resultData;
        }

        /// <summary>
        /// Like GetWebServiceVersion, it reads no body and marks its reply as JSON.
        /// </summary>
        public System.IO.Stream GetApplicationVersion()
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: GetApplicationVersion");
            var result = GetApplicationVersionBl.GetAppVersion();
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            WebOperationContext.Current.OutgoingResponse.ContentType =
                "application/json; charset=utf-8";
            Logger.Debug("EXIT: GetApplicationVersion");
            return resultData;
        }

        /// <summary>
        /// CONFIG_FILE comes from the query string. NameValueCollection.Get returns null when the
        /// key is absent, and that null is passed on as it is.
        /// </summary>
        public System.IO.Stream GetVacancies()
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: GetVacancies");
            var configFile = WebOperationContext.Current.IncomingRequest.UriTemplateMatch.QueryParameters.Get("CONFIG_FILE");
            var result = GetVacanciesBl.GetVacancies(configFile);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            WebOperationContext.Current.OutgoingResponse.ContentType =
                "application/json; charset=utf-8";
            Logger.Debug("EXIT: GetVacancies");
            return resultData;
        }

        public System.IO.Stream GetVacancy(string id)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: GetVacancy");
            var docs = WebOperationContext.Current.IncomingRequest.UriTemplateMatch.QueryParameters.Get("documents");
            // Only the exact lowercase text true selects Y, because the comparison is ordinal.
            // True, 1 or a missing parameter all give N.
            var docYN = "N";
            if (docs == "true")
            {
                docYN = "Y";
            }
            var configFile = WebOperationContext.Current.IncomingRequest.UriTemplateMatch.QueryParameters.Get("CONFIG_FILE");
            var result = GetVacancyBl.GetVacancy(id, configFile, docYN);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            WebOperationContext.Current.OutgoingResponse.ContentType =
                "application/json; charset=utf-8";
            Logger.Debug("EXIT: GetVacancy");
            return resultData;
        }

        /// <summary>
        /// Forwards with an empty seq_id, so both routes share one implementation.
        /// </summary>
        public System.IO.Stream GetVacancyApplicationOrig(string id)
        {
            return GetVacancyApplication(id, "");
        }

        /// <summary>
        /// Takes id and seq_id from the route and CONFIG_FILE and user from the query string, then
        /// passes all four to the business object.
        /// </summary>
        public System.IO.Stream GetVacancyApplication(string id, string seq_id)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: GetVacancyApplication");
            var configFile = WebOperationContext.Current.IncomingRequest.UriTemplateMatch.QueryParameters.Get("CONFIG_FILE");
            var user = WebOperationContext.Current.IncomingRequest.UriTemplateMatch.QueryParameters.Get("user");
            var result = GetVacancyApplicationBl.GetVacancyApplication(id, configFile, user, seq_id);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            WebOperationContext.Current.OutgoingResponse.ContentType =
                "application/json; charset=utf-8";
            Logger.Debug("EXIT: GetVacancyApplication");
            return resultData;
        }

        /// <summary>
        /// Passes the raw JSON text rather than XML to the business object. The operation returns
        /// void, so the client gets no reply body.
        /// </summary>
        public void ApplyForVacancy(string id, System.IO.Stream streamData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: ApplyForVacancy");
            var configFile = WebOperationContext.Current.IncomingRequest.UriTemplateMatch.QueryParameters.Get("CONFIG_FILE");
            var streamString = JsonReader.ConvertStreamToString(streamData, false);
            ApplyForVacancyBl.ApplyForVacancy(id, configFile, streamString);
        }

        /// <summary>
        /// Plain conversion followed by a string reply, the same pattern as GetDiary.
        /// </summary>
        public System.IO.Stream GetReportNames(System.IO.Stream streamData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: GetReportNames");
            var xmlData = ConvertJsonStreamToXml(streamData);
            var result = GetReportNamesBl.GetReportNames(xmlData);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            Logger.Debug("EXIT: GetReportNames");
            return resultData;
        }

        /// <summary>
        /// Same inline conversion as MobileUpdates, keeping the JSON text for the business object.
        /// The empty third argument is the only difference from SetRecruitmentAttachments.
        /// </summary>
        public void SetAttachments(System.IO.Stream streamData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: SetAttachments");
            var streamString = JsonReader.ConvertStreamToString(streamData, false);
            var xmlData = JsonReader.ConvertStringToDrarovikXML(streamString, false);
            SetAttachmentsBl.SetAttachments(xmlData, streamString, "");
            Logger.Debug("EXIT: SetAttachments");
            return;
        }

        /// <summary>
        /// Identical to SetAttachments except for the "ExternalInterface" third argument.
        /// </summary>
        public void SetRecruitmentAttachments(System.IO.Stream streamData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: SetRecruitmentAttachments");
            var streamString = JsonReader.ConvertStreamToString(streamData, false);
            var xmlData = JsonReader.ConvertStringToDrarovikXML(streamString, false);
            SetAttachmentsBl.SetAttachments(xmlData, streamString, "ExternalInterface");
            Logger.Debug("EXIT: SetRecruitmentAttachments");
            return;
        }

        /// <summary>
        /// Both inputs come from the query string, and no body is read.
        /// </summary>
        public System.IO.Stream GetCandidateVacancyStatus()
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: GetCandidateVacancyStatus");
            var user = WebOperationContext.Current.IncomingRequest.UriTemplateMatch.QueryParameters.Get("user");
            var configFile = WebOperationContext.Current.IncomingRequest.UriTemplateMatch.QueryParameters.Get("CONFIG_FILE");
            var result = GetCandidateVacancyStatusBl.GetCandidateVacancyStatus(user, configFile);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            WebOperationContext.Current.OutgoingResponse.ContentType =
                "application/json; charset=utf-8";
            Logger.Debug("EXIT: GetCandidateVacancyStatus");
            return resultData;
        }

        /// <summary>
        /// Shares PasswordResetEmailBl with PasswordResetEmail but calls its candidate method
        /// instead.
        /// </summary>
        public System.IO.Stream CandidateResetPasswordEmail(System.IO.Stream streamData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: CandidateResetPasswordEmail");
            var xmlData = ConvertJsonStreamToXml(streamData);
            var result = PasswordResetEmailBl.CandidateResetPasswordEmail(xmlData);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            Logger.Debug("EXIT: CandidateResetPasswordEmail");
            return resultData;
        }

        /// <summary>
        /// The XML goes to the business object and nothing is returned, so the client gets no reply
        /// body; an exception from that call is the only way a failure surfaces here.
        /// </summary>
        public void SetCandidateStage(System.IO.Stream streamData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: SetCandidateStage");
            var xmlData = ConvertJsonStreamToXml(streamData);
            SetCandidateStageBl.SetCandidateStage(xmlData);
            Logger.Debug("EXIT: SetCandidateStage");
            return;
        }

        /// <summary>
        /// Plain conversion followed by a string reply, like GetQuery.
        /// </summary>
        public System.IO.Stream WorkingPatterns(System.IO.Stream streamData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: WorkingPatterns");
            var xmlData = ConvertJsonStreamToXml(streamData);
            var result = WorkingPatternsBl.WorkingPatterns(xmlData);
            var resultData = new MemoryStream(Encoding.UTF8.GetBytes(result));
            Logger.Debug("EXIT: WorkingPatterns");
            return resultData;
        }

        /// <summary>
        /// Same void pattern as SetCandidateStage: convert, hand over the XML, return nothing.
        /// </summary>
        public void AppointCandidate(System.IO.Stream streamData)
        {
            XmlConfigurator.Configure();
            Logger.Debug("ENTERED: AppointCandidate");
            var xmlData = ConvertJsonStreamToXml(streamData);
            AppointCandidateBl.AppointCandidate(xmlData);
            Logger.Debug("EXIT: AppointCandidate");
            return;
        }
    }

    //Applies to all methods where we specify to expect raw stream rather than XML
    //WebMessageFormat.XML - This works if we specify to expect XML (stream only contains XML)
    //WebMessageFormat.JSON - This works if we specify to expect JSON (stream contains JSON custom data and the xml)
    //WebMessageFormat.Raw - This works for both XML and JSON as expected incoming data
    // Note: raw is also expected for outgoing messages
    public class RawContentTypeMapper : WebContentTypeMapper
    {
        /// <summary>
        /// Decides how WCF reads a request body, based on its content type. Any type containing
        /// application/json, such as application/json; charset=utf-8, maps to Raw, so the body
        /// reaches the operation as an unparsed Stream for the JSON reader. All other types get
        /// Default, which leaves the choice to WCF. The Contains check is case-sensitive, so
        /// Application/JSON gets Default.
        /// </summary>
        public override WebContentFormat GetMessageFormatForContentType(string contentType)
        {
            if (contentType.Contains("application/json"))
            {
                return WebContentFormat.Raw;
            }
            else
                return WebContentFormat.Default;
        }
    }
}
