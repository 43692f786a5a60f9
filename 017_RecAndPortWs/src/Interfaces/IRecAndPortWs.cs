/*
 * Declares the web service's HTTP surface with WCF web programming attributes. Each operation maps
 * a URI template and HTTP method to a method. POST and PUT routes take the raw request body as a
 * Stream, GET routes take only values bound from the path, and most operations return a Stream as
 * the response body. Operations declared void send no response body. The interface only binds
 * routes; the class that implements it decides what each body holds.
 */
using System.IO;
using System.ServiceModel;
using System.ServiceModel.Web;

namespace RecAndPortWs.Interfaces
{
    /// <summary>
    /// ServiceContract makes this the contract an endpoint exposes; a method added here without
    /// OperationContract would not be callable over HTTP.
    /// </summary>
    [ServiceContract]
    public interface IRecAndPortWs
    {
        /// <summary>
        /// Each POST route here reads the whole request body as one Stream with no WCF
        /// deserialization, so the implementation must parse the body itself.
        /// </summary>
        [OperationContract]
        [WebInvoke(UriTemplate = "/verifyuser/", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        Stream VerifyUser(Stream streamData);

        [OperationContract]
        [WebInvoke(UriTemplate = "/diary", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        Stream GetDiary(Stream streamData);

        [OperationContract]
        [WebInvoke(UriTemplate = "/query", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        Stream GetQuery(Stream streamData);

        [OperationContract]
        [WebInvoke(UriTemplate = "/form", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        Stream GetForm(Stream streamData);

        [OperationContract]
        [WebInvoke(UriTemplate = "/update", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        Stream Update(Stream streamData);

        /// <summary>
        /// WebGet means HTTP GET with no request body, so GET operations take no Stream and only
        /// the parameters named in their template.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "/version", ResponseFormat = WebMessageFormat.Json)]
        Stream GetWebServiceVersion();

        [OperationContract]
        [WebInvoke(UriTemplate = "/passwordresetemail", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        Stream PasswordResetEmail(Stream streamData);

        [OperationContract]
        [WebInvoke(UriTemplate = "/changepassword", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        Stream ChangePassword(Stream streamData);

        [OperationContract]
        [WebInvoke(UriTemplate = "/passwordreset", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        Stream PasswordReset(Stream streamData);

        [OperationContract]
        [WebInvoke(UriTemplate = "/mobileupdates", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        Stream MobileUpdates(Stream streamData);

        [OperationContract]
        [WebGet(UriTemplate = "/appversion", ResponseFormat = WebMessageFormat.Json)]
        Stream GetApplicationVersion();

        /// <summary>
        /// The GET routes under /vacancies are told apart by their literal text and number of
        /// segments.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "/vacancies", ResponseFormat = WebMessageFormat.Json)]
        Stream GetVacancies();

        /// <summary>
        /// The literal /vacancies/status sits beside /vacancies/{id}; templates are matched by the
        /// framework, so keep both when renaming routes. Mono takes the first template that matches, so
        /// the literal stands first.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "/vacancies/status", ResponseFormat = WebMessageFormat.Json)]
        Stream GetCandidateVacancyStatus();

        /// <summary>
        /// The {id} segment binds to the id parameter by name and arrives as a string, with no
        /// numeric check made here.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "/vacancies/{id}", ResponseFormat = WebMessageFormat.Json)]
        Stream GetVacancy(string id);

        /// <summary>
        /// This route lacks the seq_id segment that the next one has, so its method takes only id.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "/vacancies/{id}/application", ResponseFormat = WebMessageFormat.Json)]
        Stream GetVacancyApplicationOrig(string id);

        /// <summary>
        /// Both template variables bind by name to id and seq_id, each as a string.
        /// </summary>
        [OperationContract]
        [WebGet(UriTemplate = "/vacancies/{id}/application/{seq_id}", ResponseFormat = WebMessageFormat.Json)]
        Stream GetVacancyApplication(string id, string seq_id);

        /// <summary>
        /// Same path as GetVacancy but with PUT, so the HTTP method alone picks between the two. id
        /// comes from the path and the body arrives as the Stream, which WCF accepts only as the
        /// single body parameter.
        /// </summary>
        [OperationContract]
        [WebInvoke(UriTemplate = "/vacancies/{id}", Method = "PUT", ResponseFormat = WebMessageFormat.Json)]
        void ApplyForVacancy(string id, Stream streamData);

        [OperationContract]
        [WebInvoke(UriTemplate = "/getreportnames", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        Stream GetReportNames(Stream streamData);

        [OperationContract]
        [WebInvoke(UriTemplate = "/setattachments/", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        void SetAttachments(Stream streamData);

        /// <summary>
        /// Adds the literal rec segment to /setattachments/; both POST and return void, so a caller
        /// gets no body back from either.
        /// </summary>
        [OperationContract]
        [WebInvoke(UriTemplate = "/setattachments/rec/", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        void SetRecruitmentAttachments(Stream streamData);

        /// <summary>
        /// The /candidate/ routes share a prefix; this one returns a Stream, while setstage and
        /// appoint return void.
        /// </summary>
        [OperationContract]
        [WebInvoke(UriTemplate = "/candidate/resetpasswordemail", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        Stream CandidateResetPasswordEmail(Stream streamData);
 
        [OperationContract]
        [WebInvoke(UriTemplate = "/candidate/setstage/", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        void SetCandidateStage(Stream streamData);

        /// <summary>
        /// Returns a Stream like the other read-style POST routes, unlike the void candidate
        /// appoint route below it.
        /// </summary>
        [OperationContract]
        [WebInvoke(UriTemplate = "/workingpatterns", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        Stream WorkingPatterns(Stream streamData);
        [OperationContract]
        [WebInvoke(UriTemplate = "/candidate/appoint/", Method = "POST", ResponseFormat = WebMessageFormat.Json)]
        void AppointCandidate(Stream streamData);
    }
}
