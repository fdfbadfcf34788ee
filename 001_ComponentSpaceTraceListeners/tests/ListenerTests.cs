/*
 * Exercises the trace listeners by driving each one directly or through the static Trace class and
 * then checking what reached the disk, an HTTP endpoint, a message queue or a mail log. The file
 * tests create a fresh temporary folder per test so leftover files from other runs cannot change
 * which file a listener picks. The parse tests feed option strings in the same key='value' form
 * that the listeners' constructors accept. The host tests need a live receiver for each transport,
 * and the mail test also needs SMTP_LOG to name the file that the mail server prints to.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Messaging;
using System.Net;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using ComponentSpace.TraceListeners;
using Xunit;

public class CyclicFileTests
{
    static string NewDirectory()
    {
        // A new GUID per call gives each test its own empty folder.
        string dir = Path.Combine(Path.GetTempPath(), "cyclic" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        return dir;
    }

    [Fact]
    public void ConfigTextRollsOverAndWrapsAtMaxFileCount()
    {
        string dir = NewDirectory();
        var listener = new CyclicFileTraceListener("directoryName='" + dir + "' maxFileSize=30 maxFileCount=2 filePrefix='app' fileSuffix='.txt' fileSequenceNumber=100 includeTimeStamp=false");

        // Each line is 20 characters on a single-character newline, so two lines (40) would pass
        // maxFileSize 30. The lines therefore land in 100, 101, 100, 101, 100, and each reuse of a
        // file replaces its old content.
        for (int i = 1; i <= 5; i++)
        {
            listener.WriteLine("message " + i + " abcdefghi");   // 20 characters with the newline
        }
        listener.Close();

        string[] names = Directory.GetFiles(dir).Select(Path.GetFileName).OrderBy(n => n).ToArray();
        Assert.Equal(new[] { "app00100.txt", "app00101.txt" }, names);
        // Each file holds one message; the fifth wrapped over the first, the fourth is the second.
        Assert.Equal("message 5 abcdefghi" + Environment.NewLine, File.ReadAllText(Path.Combine(dir, "app00100.txt")));
        Assert.Equal("message 4 abcdefghi" + Environment.NewLine, File.ReadAllText(Path.Combine(dir, "app00101.txt")));
    }

    [Fact]
    public void WritesIndentPidTidAndCallersNameWithSeparator()
    {
        string dir = NewDirectory();
        var listener = new CyclicFileTraceListener(dir, 10000, 0, "", ".log", 0, false, true, true, ";");
        // Trace.Listeners is process-wide, so the finally block removes this listener to keep
        // later tests from writing to it.
        Trace.Listeners.Add(listener);
        try
        {
            Trace.Indent();
            Trace.WriteLine("hello");
            Trace.Unindent();
            // The file is only read back after Flush.
            Trace.Flush();
            string text = File.ReadAllText(Path.Combine(dir, "00000.log"));
            string pid = Process.GetCurrentProcess().Id + "/";
            // The line starts with Trace.IndentSize spaces from the single Indent, followed by the
            // process id and a slash.
            Assert.StartsWith(new string(' ', Trace.IndentSize) + pid, text);
            // The caller's class and method name sit between separators just before the message.
            Assert.EndsWith(";CyclicFileTests.WritesIndentPidTidAndCallersNameWithSeparator;hello" + Environment.NewLine, text);
        }
        finally
        {
            Trace.Listeners.Remove(listener);
            listener.Close();
        }
    }

    [Fact]
    public void FirstUseSkipsFullFileAndAppendsToOneWithRoom()
    {
        string dir = NewDirectory();
        // 40 characters already equal maxFileSize 40, so this file counts as full.
        File.WriteAllText(Path.Combine(dir, "00000.log"), new string('x', 40));
        File.WriteAllText(Path.Combine(dir, "00001.log"), "old" + Environment.NewLine);
        var listener = new CyclicFileTraceListener("directoryName='" + dir + "' maxFileSize=40 includeTimeStamp=false");

        listener.WriteLine("new");
        listener.Close();

        Assert.Equal(new string('x', 40), File.ReadAllText(Path.Combine(dir, "00000.log")));
        // The listener appends after the existing line in 00001.log instead of truncating it.
        Assert.Equal("old" + Environment.NewLine + "new" + Environment.NewLine, File.ReadAllText(Path.Combine(dir, "00001.log")));
    }

    [Fact]
    public void CloseDropsLaterWritesAndTimeStampIsWritten()
    {
        string dir = NewDirectory();
        // With no includeTimeStamp key, the line still starts with a time stamp, and the '#'
        // separator marks where that stamp ends.
        var listener = new CyclicFileTraceListener("directoryName='" + dir + "' fieldSeparator='#'");

        listener.Write("kept");
        listener.Close();
        // A write after Close adds nothing and does not throw.
        listener.WriteLine("dropped");

        string only = Directory.GetFiles(dir).Single();
        string text = File.ReadAllText(only);
        Assert.EndsWith("#kept", text);
        Assert.True(DateTime.TryParse(text.Substring(0, text.IndexOf('#')), out _));
    }
}

public class ParseTests
{
    [Fact]
    public void AbsentKeysKeepTheirDefaults()
    {
        Assert.Equal("dflt", TraceListeners.ParseString("other='x'", "name", "dflt"));
        Assert.Equal(7, TraceListeners.ParseLong("other=1", "size", 7));
        Assert.True(TraceListeners.ParseBoolean("other=false", "flag", true));
    }

    [Fact]
    public void PresentKeysAreReadQuotedOrPlainAndIgnoringCase()
    {
        // A quoted empty value is returned as "" rather than falling back to the default.
        Assert.Equal("", TraceListeners.ParseString("name=''", "name", "dflt"));
        Assert.Equal("a b", TraceListeners.ParseString("x=1 NAME=\"a b\"", "name", "dflt"));
        Assert.Equal(1234, TraceListeners.ParseLong("size=1234 other=5", "Size", 7));
        Assert.False(TraceListeners.ParseBoolean("flag=False", "flag", true));
    }

    [Fact]
    public void BadNumbersAndBooleansThrow()
    {
        Assert.Throws<FormatException>(() => TraceListeners.ParseLong("size=abc", "size", 7));
        // Twenty nines exceed long.MaxValue (about 9.2e18), so the parse overflows.
        Assert.Throws<OverflowException>(() => TraceListeners.ParseLong("size=99999999999999999999", "size", 7));
        Assert.Throws<FormatException>(() => TraceListeners.ParseBoolean("flag=yes", "flag", true));
        // A key with no value is a format error, not an absent key.
        Assert.Throws<FormatException>(() => TraceListeners.ParseBoolean("flag=", "flag", true));
    }
}

public class HostTests
{
    [Fact]
    public void HttpListenerPostsEachMessageAndSwallowsFailures()
    {
        // A random port from 18000 to 18999 lowers the chance of clashing with another run.
        int port = 18000 + new Random().Next(1000);
        string url = "http://127.0.0.1:" + port + "/trace/";
        using (var server = new HttpListener())
        {
            server.Prefixes.Add(url);
            server.Start();
            // The server thread takes exactly one request and returns its method and body.
            Task<string> body = Task.Run(() =>
            {
                HttpListenerContext context = server.GetContext();
                string text = new StreamReader(context.Request.InputStream, Encoding.UTF8).ReadToEnd();
                string method = context.Request.HttpMethod;
                context.Response.Close();
                return method + " " + text;
            });

            new HttpTraceListener(url).WriteLine("posted message");

            // Wait with a timeout returns false instead of hanging when no request arrives.
            Assert.True(body.Wait(10000));
            Assert.Equal("POST posted message", body.Result);
        }
        // Port 1 has no listener, so the post fails, and the test passes only if the listener
        // swallows that failure.
        new HttpTraceListener("http://127.0.0.1:1/nothing").Write("lost");   // no server: no throw
    }

    [Fact]
    public void MsmqListenerSendsMessageToTheQueue()
    {
        // A GUID in the queue path keeps runs from reading each other's messages.
        string path = @"localhost\private$\tracetest" + Guid.NewGuid().ToString("N");
        var listener = new MsmqTraceListener { QueueName = path };
        string text = "queued " + Guid.NewGuid();

        listener.WriteLine(text);

        // The formatter must list string so that Body deserializes to the text that was sent.
        var queue = new MessageQueue(path) { Formatter = new XmlMessageFormatter(new[] { typeof(string) }) };
        Message received = queue.Receive(TimeSpan.FromSeconds(10));
        Assert.Equal(text, (string)received.Body);
    }

    [Fact]
    public void SmtpListenerMailsMessageToTheServer()
    {
        // The test command runs the mail server and names the file that it prints each mail to.
        string log = Environment.GetEnvironmentVariable("SMTP_LOG");
        Assert.False(string.IsNullOrEmpty(log), "SMTP_LOG is not set");
        string subject = "subject " + Guid.NewGuid();
        var listener = new SmtpTraceListener("fromAddress='from@localhost' toAddress='to@localhost' subject='" + subject + "' mailServer='localhost'");

        listener.WriteLine("mailed body");

        string text = "";
        // The test polls for up to 50 × 200 ms = 10 s until the mail server has printed this
        // subject.
        for (int i = 0; i < 50 && !text.Contains(subject); i++)
        {
            Thread.Sleep(200);
            // FileShare.ReadWrite lets the file be read while the server still holds it open for
            // writing.
            using (var reader = new StreamReader(new FileStream(log, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)))
            {
                text = reader.ReadToEnd();
            }
        }
        // If the subject never appears, IndexOf returns -1 and Substring throws, which fails the
        // test.
        string mail = text.Substring(text.IndexOf("Subject: " + subject));
        Assert.Contains("mailed body", mail);
        // The recipient is checked against the whole log because it may be printed before the
        // Subject header.
        Assert.Contains("to@localhost", text);
    }
}
