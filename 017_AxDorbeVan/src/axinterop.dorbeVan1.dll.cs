/*
 * Bridges the FTP COM control's event interface to .NET events. The COM side calls an
 * AxFtpEventMulticaster method. That method packs the arguments into one of the event classes
 * below, or a plain EventArgs when there are none. It hands the result to the matching Raise
 * method on the AxFtp it was built with, which is also passed as sender. The delegates declare
 * handler shapes for the events that carry data, and Authenticate is the only callback that reads
 * a result back after handlers run.
 */
namespace AxDorbeVan
{
    using System;
    using System.Windows.Forms;
    using System.Runtime.InteropServices;
    using AxHost = System.Windows.Forms.AxHost;
    
    /// <summary>
    /// Holds the Error arguments as public mutable fields; handlers may change them, but Error
    /// never reads them back.
    /// </summary>
    public class _IFtpEvents_ErrorEvent
    {
        public DorbeVan.ErrorConstants number;
        public string description;
        public _IFtpEvents_ErrorEvent(DorbeVan.ErrorConstants number, string description)
        {
            this.number = number;
            this.description = description;
        }
    }
    
    public class _IFtpEvents_ProgressEvent
    {
        public DorbeVan.CommandConstants ftpCmd;
        public DorbeVan.StatusConstants status;
        public string reply;
        public int count;
        public int size;
        public _IFtpEvents_ProgressEvent(DorbeVan.CommandConstants ftpCmd, DorbeVan.StatusConstants status, string reply, int count, int size)
        {
            this.ftpCmd = ftpCmd;
            this.status = status;
            this.reply = reply;
            this.count = count;
            this.size = size;
        }
    }
    
    /// <summary>
    /// Carries the same data as Progress, but the transferred count and total size each arrive as
    /// two int fields named low and high; this class stores them as given and does not join them.
    /// </summary>
    public class _IFtpEvents_Progress64Event
    {
        public DorbeVan.CommandConstants ftpCmd;
        public DorbeVan.StatusConstants status;
        public string reply;
        public int countLow;
        public int countHigh;
        public int sizeLow;
        public int sizeHigh;
        public _IFtpEvents_Progress64Event(DorbeVan.CommandConstants ftpCmd, DorbeVan.StatusConstants status, string reply, int countLow, int countHigh, int sizeLow, int sizeHigh)
        {
            this.ftpCmd = ftpCmd;
            this.status = status;
            this.reply = reply;
            this.countLow = countLow;
            this.countHigh = countHigh;
            this.sizeLow = sizeLow;
            this.sizeHigh = sizeHigh;
        }
    }
    
    /// <summary>
    /// Only valid is copied back to the COM caller, so handlers set it to accept or reject the
    /// remote certificate; the other fields are inputs only.
    /// </summary>
    public class _IFtpEvents_AuthenticateEvent
    {
        public DorbeVan.Certificate remoteCertificate;
        public bool trustedRoot;
        public bool validDate;
        public bool validSignature;
        public bool valid;
        public _IFtpEvents_AuthenticateEvent(DorbeVan.Certificate remoteCertificate, bool trustedRoot, bool validDate, bool validSignature, bool valid)
        {
            this.remoteCertificate = remoteCertificate;
            this.trustedRoot = trustedRoot;
            this.validDate = validDate;
            this.validSignature = validSignature;
            this.valid = valid;
        }
    }

    /// <summary>
    /// With ClassInterfaceType.None, COM reaches this object only through the interfaces it
    /// implements, here the event sink interface.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxFtpEventMulticaster : DorbeVan._IFtpEvents
    {
        
        /// <summary>
        /// Set once in the constructor and used by every callback, so a null parent makes each
        /// callback throw NullReferenceException.
        /// </summary>
        private AxFtp parent;
        
        public AxFtpEventMulticaster(AxFtp parent)
        {
            this.parent = parent;
        }
        
        public virtual void Error(DorbeVan.ErrorConstants number, string description)
        {
            AxDorbeVan._IFtpEvents_ErrorEvent e = new AxDorbeVan._IFtpEvents_ErrorEvent(number, description);
            this.parent.RaiseOnError(this.parent, e);
        }
        
        public virtual void Progress(DorbeVan.CommandConstants ftpCmd, DorbeVan.StatusConstants status, string reply, int count, int size)
        {
            AxDorbeVan._IFtpEvents_ProgressEvent e = new AxDorbeVan._IFtpEvents_ProgressEvent(ftpCmd, status, reply, count, size);
            this.parent.RaiseOnProgress(this.parent, e);
        }
        
        /// <summary>
        /// State and Certificate have no arguments, so handlers receive an empty EventArgs and get
        /// no details from the event object itself.
        /// </summary>
        public virtual void State()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnStateEvent(this.parent, e);
        }
        
        public virtual void Progress64(DorbeVan.CommandConstants ftpCmd, DorbeVan.StatusConstants status, string reply, int countLow, int countHigh, int sizeLow, int sizeHigh)
        {
            AxDorbeVan._IFtpEvents_Progress64Event e = new AxDorbeVan._IFtpEvents_Progress64Event(ftpCmd, status, reply, countLow, countHigh, sizeLow, sizeHigh);
            this.parent.RaiseOnProgress64(this.parent, e);
        }
        
        public virtual void Certificate()
        {
            System.EventArgs e = new System.EventArgs();
            this.parent.RaiseOnCertificateEvent(this.parent, e);
        }
        
        /// <summary>
        /// Copies valid into the event object and lets handlers change it through
        /// RaiseOnAuthenticate. It then writes e.valid back to the ref parameter; without that last
        /// step, a handler's decision would never reach the COM caller.
        /// </summary>
        public virtual void Authenticate(DorbeVan.Certificate remoteCertificate, bool trustedRoot, bool validDate, bool validSignature, ref bool valid)
        {
            AxDorbeVan._IFtpEvents_AuthenticateEvent e = new AxDorbeVan._IFtpEvents_AuthenticateEvent(remoteCertificate, trustedRoot, validDate, validSignature, valid);
            this.parent.RaiseOnAuthenticate(this.parent, e);
            valid = e.valid;
        }
    }

    /// <summary>
    /// Handler shape for Authenticate; handlers report their verdict by setting e.valid.
    /// </summary>
    public delegate void _IFtpEvents_AuthenticateEventHandler(object sender, AxDorbeVan._IFtpEvents_AuthenticateEvent e);

    public delegate void _IFtpEvents_ErrorEventHandler(object sender, AxDorbeVan._IFtpEvents_ErrorEvent e);

    public delegate void _IFtpEvents_Progress64EventHandler(object sender, AxDorbeVan._IFtpEvents_Progress64Event e);

    public delegate void _IFtpEvents_ProgressEventHandler(object sender, AxDorbeVan._IFtpEvents_ProgressEvent e);
}
