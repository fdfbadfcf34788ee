/*
 * Sends each trace message as a UTF-8 request body to a configured URL. It uses a new WebClient
 * for every message and holds the instance lock, so posts from several threads go out one at a
 * time.
 */
using System;
using System.Diagnostics;
using System.Net;
using System.Text;

namespace ComponentSpace.TraceListeners
{
	public class HttpTraceListener : TraceListener
	{
		string requestUrl;

		public HttpTraceListener()
		{
            // Show the nag dialog box.
            TraceListeners.ShowNagDialog();
		}

		public HttpTraceListener(string requestUrl)
		{
            // Show the nag dialog box.
            TraceListeners.ShowNagDialog();

            this.requestUrl = requestUrl;
		}

        public string RequestUrl
        {
            get
            {
                lock (this)
                {
                    return requestUrl;
                }
            }

            set
            {
                lock (this)
                {
                    requestUrl = value;
                }
            }
        }

        /// <summary>
        /// UploadData without a method argument posts the bytes. Any exception, including one from
        /// an unset URL, is caught and ignored, so the caller never sees a failure and that message
        /// is lost.
        /// </summary>
        public override void Write(string message)
        {
            lock (this)
            {
                try
                {
                    using (WebClient webClient = new WebClient())
                    {
                        // Post the trace message.
                        webClient.UploadData(requestUrl, Encoding.UTF8.GetBytes(message));
                    }
                }
                catch (Exception)
                {
                }
            }
        }

        /// <summary>
        /// No newline is added; each message is already its own request.
        /// </summary>
        public override void WriteLine(string message)
        {
            Write(message);
        }
	}
}
