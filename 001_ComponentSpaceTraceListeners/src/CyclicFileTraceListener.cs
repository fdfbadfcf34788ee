/*
 * Writes trace messages to a numbered series of text files. It starts a new file whenever the next
 * message would bring the current one to the size limit, and when a file count is set it wraps
 * back to the first number and overwrites. Settings come either from a key=value configuration
 * string parsed by the TraceListeners helpers or from explicit constructor arguments, and they are
 * fixed after construction. Write and WriteLine build each message as an array of parts, then
 * AppendMessage sizes it, lets CreateStreamWriter open or roll the file, and writes the parts. All
 * public members lock on the instance; the file is opened lazily on the first message, and once
 * Close runs every later message is dropped.
 */
using System;
using System.Diagnostics;
using System.Reflection;
using System.Text;
using System.IO;


namespace ComponentSpace.TraceListeners
{
	public class CyclicFileTraceListener : TraceListener
	{
		const char IndentCharacter = ' ';
		/// <summary>
		/// Frames skipped by GetCallersName; frames 0 to 2 are GetCallersName, FormatMessage and
		/// Write or WriteLine, and the method reported is the one in frame 5.
		/// </summary>
		const int StackFrameSkipCount = 5;
        const string DefaultDirectoryName = @".\";
        const long DefaultMaxFileSize = 64 * 1024;      // 64K
        /// <summary>
        /// Zero equals UNLIMITED_FILE_COUNTS, so by default file numbering never wraps.
        /// </summary>
        const long DefaultMaxFileCount = 0;
        const string DefaultFilePrefix = "";
        const string DefaultFileSuffix = ".log";
        const long DefaultFileSequenceNumber = 0;
        const string DefaultFieldSeparator = ", ";

        public const long UNLIMITED_FILE_COUNTS = 0;

        string directoryName = DefaultDirectoryName;
		long maxFileSize = DefaultMaxFileSize;
        long maxFileCount = DefaultMaxFileCount;
        string filePrefix = DefaultFilePrefix;
        string fileSuffix = DefaultFileSuffix;
        /// <summary>
        /// Base number for file names; fileIndex is added to it, so a sequence number of 100 gives
        /// files numbered 00100, 00101 and so on.
        /// </summary>
        long fileSequenceNumber = DefaultFileSequenceNumber;
        bool includeTimeStamp = true;
        /// <summary>
        /// Offset of the next file name to build; CreateFileName uses it and then increments it,
        /// and CreateStreamWriter resets it to zero on wrap.
        /// </summary>
        long fileIndex = 0;
        bool includePidTid = false;
        bool includeCallersName = false;
        string fieldSeparator = DefaultFieldSeparator;
        string fileName = null;
        StreamWriter streamWriter = null;
        /// <summary>
        /// Length of the current file: read from FileInfo.Length when an existing file is reopened,
        /// then increased by the character count of every part written.
        /// </summary>
        long fileLength;
        /// <summary>
        /// Once true, each file about to be opened is deleted first; it becomes true after the
        /// first file is opened or when numbering wraps, so only the first opening can append to an
        /// existing file.
        /// </summary>
        bool foundFirstFile = false;
        /// <summary>
        /// Set by Close; AppendMessage then drops every message and no file is reopened.
        /// </summary>
        bool closed = false;

        private void ParseDirectoryName(string initializeData)
        {
            directoryName = TraceListeners.ParseString(initializeData, "directoryName", DefaultDirectoryName);
        }

        private void ParseMaxFileSize(string initializeData)
        {
            maxFileSize = TraceListeners.ParseLong(initializeData, "maxFileSize", DefaultMaxFileSize);
        }

        private void ParseMaxFileCount(string initializeData)
        {
            maxFileCount = TraceListeners.ParseLong(initializeData, "maxFileCount", DefaultMaxFileCount);
        }

        private void ParseFilePrefix(string initializeData)
        {
            filePrefix = TraceListeners.ParseString(initializeData, "filePrefix", DefaultFilePrefix);
        }

        private void ParseFileSuffix(string initializeData)
        {
            fileSuffix = TraceListeners.ParseString(initializeData, "fileSuffix", DefaultFileSuffix);
        }

        private void ParseFileSequenceNumber(string initializeData)
        {
            fileSequenceNumber = TraceListeners.ParseLong(initializeData, "fileSequenceNumber", DefaultFileSequenceNumber);
        }

        private void ParseIncludeTimeStamp(string initializeData)
        {
            includeTimeStamp = TraceListeners.ParseBoolean(initializeData, "includeTimeStamp", true);
        }

        private void ParseIncludePidTid(string initializeData)
        {
            includePidTid = TraceListeners.ParseBoolean(initializeData, "includePidTid", false);
        }

        private void ParseIncludeCallersName(string initializeData)
        {
            includeCallersName = TraceListeners.ParseBoolean(initializeData, "includeCallersName", false);
        }

        private void ParseFieldSeparator(string initializeData)
        {
            fieldSeparator = TraceListeners.ParseString(initializeData, "fieldSeparator", DefaultFieldSeparator);
        }

        /// <summary>
        /// Each setting is looked up independently in the same string, so keys may appear in any
        /// order and a missing key keeps its default; a present but malformed number or boolean
        /// makes the helpers' Parse calls throw.
        /// </summary>
        private void ParseInitializationData(string initializeData)
        {
            ParseDirectoryName(initializeData);
            ParseMaxFileSize(initializeData);
            ParseMaxFileCount(initializeData);
            ParseFilePrefix(initializeData);
            ParseFileSuffix(initializeData);
            ParseFileSequenceNumber(initializeData);
            ParseIncludeTimeStamp(initializeData);
            ParseIncludePidTid(initializeData);
            ParseIncludeCallersName(initializeData);
            ParseFieldSeparator(initializeData);
        }

        /// <summary>
        /// Builds the next path and advances fileIndex. Example: directory logs, prefix app,
        /// sequence 0 and index 7 give logs\app00007.log where the separator is a backslash, since
        /// d5 pads the number to five digits.
        /// </summary>
        private void CreateFileName()
        {
            StringBuilder fileNameStringBuilder = new StringBuilder();

            fileNameStringBuilder.Append(directoryName);

            // A separator is added only when the directory lacks a trailing one, so the default .\
            // is used as is where the separator is a backslash.
            if (!directoryName.EndsWith(Path.DirectorySeparatorChar.ToString()))
            {
                fileNameStringBuilder.Append(Path.DirectorySeparatorChar);
            }

            fileNameStringBuilder.Append(filePrefix);
            fileNameStringBuilder.AppendFormat("{0:d5}", fileSequenceNumber + fileIndex++);
            fileNameStringBuilder.Append(fileSuffix);

            fileName = fileNameStringBuilder.ToString();
        }

        private bool FileExists()
        {
            FileInfo fileInfo = new FileInfo(fileName);

            return fileInfo.Exists;
        }

        private int GetMessageLength(string[] messageParts)
        {
            int messageLength = 0;

            for (int i = 0; i < messageParts.Length; i++)
            {
                messageLength += messageParts[i].Length;
            }

            return messageLength;
        }

        /// <summary>
        /// Uses &gt;= so a message that would make the file exactly maxFileSize rolls over: 65000
        /// already written plus 536 new characters reaches 65536 and starts a new file.
        /// </summary>
        private bool MaxFileSizeReached(int messageLength)
        {
            return ((fileLength + messageLength) >= maxFileSize);
        }

        private void CloseStreamWriter()
        {
            if (streamWriter != null)
            {
                streamWriter.Close();
                streamWriter = null;
            }
        }

        /// <summary>
        /// Keeps the open writer when the message fits; otherwise it closes it and picks the next
        /// file. On the first opening the loop skips existing files already too full for the
        /// message and appends to the first one with room or the first missing name. After that,
        /// files are deleted before use, so each roll starts empty. A brand-new file is always
        /// accepted, even if the message alone exceeds maxFileSize.
        /// </summary>
        private void CreateStreamWriter(int messageLength)
        {
            if (streamWriter != null)
            {
                if (MaxFileSizeReached(messageLength))
                {
                    CloseStreamWriter();
                }
                else
                {
                    return;
                }
            }

            do
            {
                // With a file limit, numbering wraps once fileIndex reaches the count;
                // maxFileCount 3 cycles 00000, 00001, 00002, then 00000. Wrapping also turns on
                // deletion, so the loop stops at a file it has just emptied.
                if (maxFileCount != UNLIMITED_FILE_COUNTS && fileIndex >= maxFileCount)
                {
                    fileIndex = 0;
                    foundFirstFile = true;
                }

                CreateFileName();

                if (foundFirstFile)
                {
                    File.Delete(fileName);
                }

                if (!FileExists())
                {
                    fileLength = 0;

                    break;
                }

                fileLength = new FileInfo(fileName).Length;
            }
            while (MaxFileSizeReached(messageLength));

            // Every later roll now deletes its target before opening it.
            foundFirstFile = true;

            // AppendText appends to an existing file or creates a missing one, matching the
            // fileLength set above.
            streamWriter = File.AppendText(fileName);
        }

        private string GetIndent()
        {
            // Indent width is the shared Trace indent level times indent size; level 2 with size 4
            // gives eight spaces.
            return new String(IndentCharacter, Trace.IndentLevel * Trace.IndentSize);
        }

        private string GetTimeStamp()
        {
            if (includeTimeStamp)
            {
                StringBuilder timeStamp = new StringBuilder();

                // DateTime.Now is local time, formatted with the current culture's default date
                // and time pattern.
                timeStamp.Append(DateTime.Now);
                timeStamp.Append(fieldSeparator);

                return timeStamp.ToString();
            }
            else
            {
                return "";
            }
        }

        private string GetPidTid()
        {
            if (includePidTid)
            {
                StringBuilder pidTid = new StringBuilder();

                pidTid.Append(Process.GetCurrentProcess().Id);
                pidTid.Append("/");
                // AppDomain.GetCurrentThreadId returns the operating system thread id, not the
                // managed thread id.
                pidTid.Append(AppDomain.GetCurrentThreadId());
                pidTid.Append(fieldSeparator);

                return pidTid.ToString();
            }
            else
            {
                return "";
            }
        }

        private string GetCallersName()
        {
            if (includeCallersName)
            {
                StackFrame frame = new StackFrame(StackFrameSkipCount);
                MethodBase method = frame.GetMethod();
                StringBuilder callersName = new StringBuilder();

                // ReflectedType plus the method name give Namespace.Type.Method for the frame
                // chosen by StackFrameSkipCount.
                callersName.Append(method.ReflectedType.FullName);
                callersName.Append(".");
                callersName.Append(method.Name);
                callersName.Append(fieldSeparator);

                return callersName.ToString();
            }
            else
            {
                return "";
            }
        }

        private string GetNewLine(bool includeNewLine)
        {
            if (includeNewLine)
            {
                return Environment.NewLine;
            }
            else
            {
                return "";
            }
        }

        /// <summary>
        /// Disabled fields come back as empty strings rather than being left out, so the array
        /// always has six parts and GetMessageLength counts only what is written. Write also adds
        /// the prefix, so consecutive Write calls each repeat the indent and fields on one line.
        /// </summary>
        private string[] FormatMessage(string message, bool includeNewLine)
        {
            return new String[]{GetIndent(),
                                   GetTimeStamp(),
                                   GetPidTid(),
                                   GetCallersName(),
                                   message,
                                   GetNewLine(includeNewLine)};
        }

        /// <summary>
        /// Its callers, Write and WriteLine, hold the instance lock, which this needs because it
        /// changes the writer and fileLength.
        /// </summary>
        private void AppendMessage(string[] messageParts)
        {
            if (closed)
            {
                return;
            }

            // The whole message length is computed up front, so the roll decision is made once and
            // a message is never split across two files.
            int messageLength = GetMessageLength(messageParts);

            // Create stream depending on the message length.
            CreateStreamWriter(messageLength);

            // Write all message parts.
            for (int i = 0; i < messageParts.Length; i++)
            {
                streamWriter.Write(messageParts[i]);
                fileLength += messageParts[i].Length;
            }
        }

        /// <summary>
        /// With disposing false nothing is released here.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
	        if (disposing)
	        {
                // Closes under the lock and marks the listener closed, as Close does.
                Close();
            }
	    }

		/// <summary>
		/// Used when the listener is built from a single initialization string, for example
		/// directoryName='logs' maxFileSize=1048576 includePidTid=true; string values need quotes,
		/// while numbers and booleans do not.
		/// </summary>
		public CyclicFileTraceListener(string initializeData)
			: base()
		{
            // Show the nag dialog box.
            TraceListeners.ShowNagDialog();

            ParseInitializationData(initializeData);
		}

		/// <summary>
		/// Takes every setting as given with no checks; a maxFileCount of 0 still means unlimited.
		/// </summary>
		public CyclicFileTraceListener(string directoryName, long maxFileSize, long maxFileCount, string filePrefix, string fileSuffix, long fileSequenceNumber, bool includeTimeStamp, bool includePidTid, bool includeCallersName, string fieldSeparator)
		{
            // Show the nag dialog box.
            TraceListeners.ShowNagDialog();

            this.directoryName = directoryName;
			this.maxFileSize = maxFileSize;
			this.maxFileCount = maxFileCount;
			this.filePrefix = filePrefix;
			this.fileSuffix = fileSuffix;
            this.fileSequenceNumber = fileSequenceNumber;
            this.includeTimeStamp = includeTimeStamp;
            this.includePidTid = includePidTid;
            this.includeCallersName = includeCallersName;
            this.fieldSeparator = fieldSeparator;
		}

		/// <summary>
		/// Settings cannot change after construction; the getters still take the instance lock like
		/// every other public member.
		/// </summary>
		public string DirectoryName
		{
			get
			{
                lock (this)
                {
                    return directoryName;
                }
			}
		}

		public long MaxFileSize
		{
			get
			{
                lock (this)
                {
                    return maxFileSize;
                }
			}
		}

		public long MaxFileCount
		{
			get
			{
                lock (this)
                {
                    return maxFileCount;
                }
			}
		}

		public string FilePrefix
		{
			get
			{
                lock (this)
                {
                    return filePrefix;
                }
			}
		}

		public string FileSuffix
		{
			get
			{
                lock (this)
                {
                    return fileSuffix;
                }
			}
		}

		public long FileSequenceNumber
		{
			get
			{
                lock (this)
                {
                    return fileSequenceNumber;
                }
			}
		}

        public bool IncludeTimeStamp
        {
            get
            {
                lock (this)
                {
                    return includeTimeStamp;
                }
            }
        }

        public bool IncludePidTid
        {
            get
            {
                lock (this)
                {
                    return includePidTid;
                }
            }
        }

        public bool IncludeCallersName
        {
            get
            {
                lock (this)
                {
                    return includeCallersName;
                }
            }
        }

        public string FieldSeparator
        {
            get
            {
                lock (this)
                {
                    return fieldSeparator;
                }
            }
        }

        /// <summary>
        /// The file is opened or rolled only through Write and WriteLine, so no file exists until
        /// the first message.
        /// </summary>
        public override void Write(string message)
        {
            lock (this)
            {
                AppendMessage(FormatMessage(message, false));
            }
        }

        public override void WriteLine(string message)
        {
            lock (this)
            {
                AppendMessage(FormatMessage(message, true));
            }
        }

        /// <summary>
        /// Does nothing before the first message or after Close, when there is no writer.
        /// </summary>
        public override void Flush()
        {
            lock (this)
            {
                if (streamWriter != null)
                {
                    streamWriter.Flush();
                }
            }
        }

        /// <summary>
        /// Closing is final: closed is never reset, so later messages are ignored rather than
        /// reopening a file.
        /// </summary>
        public override void Close()
        {
            lock (this)
            {
                CloseStreamWriter();

                closed = true;
            }
        }
    }
}
