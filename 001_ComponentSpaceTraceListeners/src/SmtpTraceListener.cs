/*
 * Emails each trace message through System.Web.Mail, sending one mail per Write or WriteLine call
 * with the message as the body. Sender, recipient and subject are per instance and come from a
 * configuration string, explicit arguments or the properties. The mail server is held in the
 * static SmtpMail.SmtpServer, so it is shared by every instance and by any other code in the
 * process that uses SmtpMail.
 */
using System.Diagnostics;
using System.Web.Mail;

namespace ComponentSpace.TraceListeners
{
	public class SmtpTraceListener : TraceListener
	{
        const string DefaultFromAddress = "trace@trace.com";
        const string DefaultSubject = "trace";

        string fromAddress = DefaultFromAddress;
        string toAddress;
        string subject = DefaultSubject;

        private void ParseFromAddress(string initializeData)
        {
            fromAddress = TraceListeners.ParseString(initializeData, "fromAddress", DefaultFromAddress);
        }

        /// <summary>
        /// There is no default recipient: if the key is absent, toAddress stays null until set
        /// through the property.
        /// </summary>
        private void ParseToAddress(string initializeData)
        {
            toAddress = TraceListeners.ParseString(initializeData, "toAddress", null);
        }

        private void ParseSubject(string initializeData)
        {
            subject = TraceListeners.ParseString(initializeData, "subject", DefaultSubject);
        }

        /// <summary>
        /// The server is changed only when the key is present, so an absent key leaves the
        /// process-wide setting as it was.
        /// </summary>
        private void ParseMailServerName(string initializeData)
        {
            string mailServerName = TraceListeners.ParseString(initializeData, "mailServer", null);

            if (mailServerName != null)
            {
                SmtpMail.SmtpServer = mailServerName;
            }
        }

        private void ParseInitializationData(string initializeData)
        {
            ParseFromAddress(initializeData);
            ParseToAddress(initializeData);
            ParseSubject(initializeData);
            ParseMailServerName(initializeData);
        }

        /// <summary>
        /// Leaves toAddress null and the sender, subject and mail server as they were.
        /// </summary>
        public SmtpTraceListener()
		{
            // Show the nag dialog box.
            TraceListeners.ShowNagDialog();
        }

        public SmtpTraceListener(string initializeData) 
        {
            // Show the nag dialog box.
            TraceListeners.ShowNagDialog();

            ParseInitializationData(initializeData);
        }

		/// <summary>
		/// Unlike the configuration-string path, this always assigns SmtpMail.SmtpServer, whatever
		/// value is passed.
		/// </summary>
		public SmtpTraceListener(string fromAddress, string toAddress, string subject, string mailServerName)
		{
            // Show the nag dialog box.
            TraceListeners.ShowNagDialog();

            this.fromAddress = fromAddress;
			this.toAddress = toAddress;
			this.subject = subject;

			SmtpMail.SmtpServer = mailServerName;
		}

		/// <summary>
		/// Reads and writes the static SmtpMail.SmtpServer, so a change here applies to every
		/// SmtpTraceListener.
		/// </summary>
		public string SmtpServer
		{
			get
			{
				lock (this)
				{
					return SmtpMail.SmtpServer;
				}
			}

			set
			{
				lock (this)
				{
					SmtpMail.SmtpServer = value;
				}
			}
		}

		public string FromAddress
		{
			get
			{
                lock (this)
                {
                    return fromAddress;
                }
			}

			set
			{
                lock (this)
                {
                    fromAddress = value;
                }
            }
		}

		public string ToAddress
		{
			get
			{
                lock (this)
                {
                    return toAddress;
                }
			}

			set
			{
                lock (this)
                {
                    toAddress = value;
                }
			}
		}

		public string Subject
		{
			get
			{
                lock (this)
                {
                    return subject;
                }
			}

			set
			{
                lock (this)
                {
                    subject = value;
                }
			}
		}

        /// <summary>
        /// Sends synchronously while holding the lock, so concurrent trace calls wait for each
        /// mail; send failures are not caught.
        /// </summary>
        public override void Write(string message)
        {
            lock (this)
            {
                SmtpMail.Send(fromAddress, toAddress, subject, message);
            }
        }

        public override void WriteLine(string message)
        {
            Write(message);
        }
    }
}
