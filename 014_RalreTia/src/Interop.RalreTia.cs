/*
 * Receives the secure FTP server's COM event callbacks on one sink object and forwards each one to
 * a matching public delegate field. The class implements _ISecureFtpServerEvents, so whatever code
 * connects it as the event sink calls its methods directly. Each method checks its own delegate
 * field and calls it with the same arguments, or does nothing when that field is null. The
 * delegate fields and m_dwCookie are public, so the code that creates the sink fills them in after
 * construction. The constructor leaves them all empty, so every event does nothing until a handler
 * is assigned.
 */
namespace RalreTia
{
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    
    
    /// <summary>
    /// FHidden marks the type as hidden in the type library. ClassInterfaceType.None stops a class
    /// interface from being generated, so COM sees this object only through the event interface it
    /// implements.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _ISecureFtpServerEvents_SinkHelper : _ISecureFtpServerEvents
    {
        
        /// <summary>
        /// There is one delegate field per event method. Each method reads its field every time it
        /// is called, so replacing a field changes the handler from the next event on, and setting
        /// it to null switches that event off.
        /// </summary>
        public _ISecureFtpServerEvents_CommandEventHandler m_CommandDelegate;
        
        public _ISecureFtpServerEvents_ChangeDirectoryUpEventHandler m_ChangeDirectoryUpDelegate;
        
        public _ISecureFtpServerEvents_ChangeWorkingDirectoryEventHandler m_ChangeWorkingDirectoryDelegate;
        
        public _ISecureFtpServerEvents_DeleteEventHandler m_DeleteDelegate;
        
        public _ISecureFtpServerEvents_HelpEventHandler m_HelpDelegate;
        
        public _ISecureFtpServerEvents_ListEventHandler m_ListDelegate;
        
        public _ISecureFtpServerEvents_LoginEventHandler m_LoginDelegate;
        
        public _ISecureFtpServerEvents_LogoutEventHandler m_LogoutDelegate;
        
        public _ISecureFtpServerEvents_MakeDirectoryEventHandler m_MakeDirectoryDelegate;
        
        public _ISecureFtpServerEvents_NameListEventHandler m_NameListDelegate;
        
        public _ISecureFtpServerEvents_RemoveDirectoryEventHandler m_RemoveDirectoryDelegate;
        
        public _ISecureFtpServerEvents_RenameEventHandler m_RenameDelegate;
        
        public _ISecureFtpServerEvents_RetrieveEventHandler m_RetrieveDelegate;
        
        public _ISecureFtpServerEvents_SessionInitEventHandler m_SessionInitDelegate;
        
        public _ISecureFtpServerEvents_SessionEndEventHandler m_SessionEndDelegate;
        
        public _ISecureFtpServerEvents_SiteEventHandler m_SiteDelegate;
        
        public _ISecureFtpServerEvents_StatusEventHandler m_StatusDelegate;
        
        public _ISecureFtpServerEvents_StoreEventHandler m_StoreDelegate;
        
        public _ISecureFtpServerEvents_StructureMountEventHandler m_StructureMountDelegate;
        
        public _ISecureFtpServerEvents_AppendEventHandler m_AppendDelegate;
        
        public _ISecureFtpServerEvents_ErrorEventHandler m_ErrorDelegate;
        
        public _ISecureFtpServerEvents_AuthenticateEventHandler m_AuthenticateDelegate;
        
        /// <summary>
        /// An int cookie kept alongside the handlers. The shown code only sets it to zero in the
        /// constructor, so any other value must be written by the code that holds this sink.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Internal, so only code in this assembly can create a sink.
        /// </summary>
        internal _ISecureFtpServerEvents_SinkHelper()
        {
            // Starting with cookie 0 and every handler null means a new sink silently ignores all
            // events until its fields are set.
            this.m_dwCookie = 0;
            this.m_CommandDelegate = null;
            this.m_ChangeDirectoryUpDelegate = null;
            this.m_ChangeWorkingDirectoryDelegate = null;
            this.m_DeleteDelegate = null;
            this.m_HelpDelegate = null;
            this.m_ListDelegate = null;
            this.m_LoginDelegate = null;
            this.m_LogoutDelegate = null;
            this.m_MakeDirectoryDelegate = null;
            this.m_NameListDelegate = null;
            this.m_RemoveDirectoryDelegate = null;
            this.m_RenameDelegate = null;
            this.m_RetrieveDelegate = null;
            this.m_SessionInitDelegate = null;
            this.m_SessionEndDelegate = null;
            this.m_SiteDelegate = null;
            this.m_StatusDelegate = null;
            this.m_StoreDelegate = null;
            this.m_StructureMountDelegate = null;
            this.m_AppendDelegate = null;
            this.m_ErrorDelegate = null;
            this.m_AuthenticateDelegate = null;
        }
        
        /// <summary>
        /// Command is the only request/response event that also gets the command text, which is
        /// passed to the handler unchanged as its first argument.
        /// </summary>
        public void Command(string command, Request request, Response response)
        {
            // A null handler means nobody subscribed, so the event is dropped without error and
            // the Response object is not touched here.
            if ((this.m_CommandDelegate != null))
            {
                this.m_CommandDelegate(command, request, response);
            }
        }
        
        /// <summary>
        /// This and each request/response event below uses the same pattern: hand the server's
        /// Request and Response objects unchanged to the handler if one is set.
        /// </summary>
        public void ChangeDirectoryUp(Request request, Response response)
        {
            if ((this.m_ChangeDirectoryUpDelegate != null))
            {
                this.m_ChangeDirectoryUpDelegate(request, response);
            }
        }
        
        public void ChangeWorkingDirectory(Request request, Response response)
        {
            if ((this.m_ChangeWorkingDirectoryDelegate != null))
            {
                this.m_ChangeWorkingDirectoryDelegate(request, response);
            }
        }
        
        public void Delete(Request request, Response response)
        {
            if ((this.m_DeleteDelegate != null))
            {
                this.m_DeleteDelegate(request, response);
            }
        }
        
        public void Help(Request request, Response response)
        {
            if ((this.m_HelpDelegate != null))
            {
                this.m_HelpDelegate(request, response);
            }
        }
        
        public void List(Request request, Response response)
        {
            if ((this.m_ListDelegate != null))
            {
                this.m_ListDelegate(request, response);
            }
        }
        
        public void Login(Request request, Response response)
        {
            if ((this.m_LoginDelegate != null))
            {
                this.m_LoginDelegate(request, response);
            }
        }
        
        public void Logout(Request request, Response response)
        {
            if ((this.m_LogoutDelegate != null))
            {
                this.m_LogoutDelegate(request, response);
            }
        }
        
        public void MakeDirectory(Request request, Response response)
        {
            if ((this.m_MakeDirectoryDelegate != null))
            {
                this.m_MakeDirectoryDelegate(request, response);
            }
        }
        
        public void NameList(Request request, Response response)
        {
            if ((this.m_NameListDelegate != null))
            {
                this.m_NameListDelegate(request, response);
            }
        }
        
        public void RemoveDirectory(Request request, Response response)
        {
            if ((this.m_RemoveDirectoryDelegate != null))
            {
                this.m_RemoveDirectoryDelegate(request, response);
            }
        }
        
        public void Rename(Request request, Response response)
        {
            if ((this.m_RenameDelegate != null))
            {
                this.m_RenameDelegate(request, response);
            }
        }
        
        public void Retrieve(Request request, Response response)
        {
            if ((this.m_RetrieveDelegate != null))
            {
                this.m_RetrieveDelegate(request, response);
            }
        }
        
        /// <summary>
        /// The session events carry only the ISession, with no request or response. Init and end
        /// are forwarded to separate fields, so one can be handled without the other.
        /// </summary>
        public void SessionInit(ISession session)
        {
            if ((this.m_SessionInitDelegate != null))
            {
                this.m_SessionInitDelegate(session);
            }
        }
        
        public void SessionEnd(ISession session)
        {
            if ((this.m_SessionEndDelegate != null))
            {
                this.m_SessionEndDelegate(session);
            }
        }
        
        public void Site(Request request, Response response)
        {
            if ((this.m_SiteDelegate != null))
            {
                this.m_SiteDelegate(request, response);
            }
        }
        
        public void Status(Request request, Response response)
        {
            if ((this.m_StatusDelegate != null))
            {
                this.m_StatusDelegate(request, response);
            }
        }
        
        /// <summary>
        /// Store passes an extra bool straight through to the handler. This sink does not interpret
        /// it.
        /// </summary>
        public void Store(Request request, Response response, bool flag)
        {
            if ((this.m_StoreDelegate != null))
            {
                this.m_StoreDelegate(request, response, flag);
            }
        }
        
        public void StructureMount(Request request, Response response)
        {
            if ((this.m_StructureMountDelegate != null))
            {
                this.m_StructureMountDelegate(request, response);
            }
        }
        
        public void Append(Request request, Response response)
        {
            if ((this.m_AppendDelegate != null))
            {
                this.m_AppendDelegate(request, response);
            }
        }
        
        /// <summary>
        /// The session, the ErrorConstants code and the description text are forwarded as they are.
        /// With no handler assigned, this sink reports the error nowhere.
        /// </summary>
        public void Error(ISession session, ErrorConstants errorCode, string description)
        {
            if ((this.m_ErrorDelegate != null))
            {
                this.m_ErrorDelegate(session, errorCode, description);
            }
        }
        
        /// <summary>
        /// Because result is passed by ref, the caller sees whatever value the handler writes once
        /// the call returns. When no handler is assigned, result keeps the value the caller passed
        /// in, so that starting value decides the outcome. For example, a caller that passes false
        /// gets false back from a sink with no handler.
        /// </summary>
        public void Authenticate(ISecureTcp secureTcp, Certificate certificate, bool firstFlag, bool secondFlag, bool thirdFlag, ref bool result)
        {
            if ((this.m_AuthenticateDelegate != null))
            {
                this.m_AuthenticateDelegate(secureTcp, certificate, firstFlag, secondFlag, thirdFlag, ref result);
            }
        }
    }
}
