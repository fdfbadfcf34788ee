using System.Diagnostics;
using System.IO;

// Writes a few trace lines; App.config sends them to a rolling log folder, an HTTP receiver,
// a message queue and a mail server.
class Program
{
    static void Main()
    {
        // The rolling file listener writes into this folder but does not make it.
        Directory.CreateDirectory("logs");
        Trace.WriteLine("Example started");
        Trace.Indent();
        for (int i = 1; i <= 5; i++)
        {
            Trace.WriteLine("Working on item " + i);
        }
        Trace.Unindent();
        Trace.Write("Example finished");
        Trace.Close();
        // Mono's message-queue provider keeps its connection thread running, so end the process here.
        System.Environment.Exit(0);
    }
}
