/*
 * Sends each trace message as a message to a named MSMQ queue, opening and disposing a
 * MessageQueue for every call under the instance lock.
 */
using System.Diagnostics;
using System.Messaging;

namespace ComponentSpace.TraceListeners
{
	public class MsmqTraceListener : TraceListener
	{
		string queueName;

		public MsmqTraceListener()
		{
            // Show the nag dialog box.
            TraceListeners.ShowNagDialog();
		}

		public MsmqTraceListener(string queueName)
		{
            // Show the nag dialog box.
            TraceListeners.ShowNagDialog();

            this.queueName = queueName;
		}

        public string QueueName
        {
            get
            {
                lock (this)
                {
                    return queueName;
                }
            }

            set
            {
                lock (this)
                {
                    queueName = value;
                }
            }
        }

        /// <summary>
        /// Unlike the HTTP listener, exceptions from opening the queue or sending are not caught
        /// and reach the code that traced.
        /// </summary>
        public override void Write(string message)
        {
            lock (this)
            {
                using (MessageQueue messageQueue = new MessageQueue(queueName))
                {
                    messageQueue.Send(message);
                }
            }
        }

        /// <summary>
        /// Sends the same as Write; each trace message is a separate queue message, so no line
        /// break is added.
        /// </summary>
        public override void WriteLine(string message)
        {
            Write(message);
        }
    }
}
