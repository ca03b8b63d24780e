// Plain stand-ins for the hosts the cash register talks to on the network, for test runs and
// ./run pos only. All listen on 127.0.0.1.
//   StandIns printer <port> <folder>  a network receipt printer: appends every byte it receives
//                                     to <folder>/printer-<port>.txt
//   StandIns licence <port>           a licence server that refuses every request
//   StandIns smtp <port> <folder>     a mail server: each mail it accepts (SMTP, no authentication)
//                                     is written to <folder>/mail-<time>-<n>.eml
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

static class StandIns
{
    static int Main(string[] args)
    {
        if (args.Length < 2)
        {
            Console.Error.WriteLine("usage: StandIns printer <port> <folder> | licence <port> | smtp <port> <folder>");
            return 2;
        }
        var listener = new TcpListener(IPAddress.Loopback, int.Parse(args[1]));
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
        listener.Start();
        Console.WriteLine(args[0] + " stand-in on 127.0.0.1:" + args[1]);
        while (true)
        {
            var client = listener.AcceptTcpClient();
            string[] a = args;
            new Thread(() => Serve(a, client)) { IsBackground = true }.Start();
        }
    }

    static void Serve(string[] args, TcpClient client)
    {
        using (client)
        using (var stream = client.GetStream())
        {
            if (args[0] == "printer")
            {
                // One print job is one connection; jobs are appended whole, one after the other.
                var job = new MemoryStream();
                stream.CopyTo(job);
                Directory.CreateDirectory(args[2]);
                lock (typeof(StandIns))
                    using (var file = new FileStream(Path.Combine(args[2], "printer-" + args[1] + ".txt"), FileMode.Append, FileAccess.Write))
                        job.WriteTo(file);
            }
            else if (args[0] == "licence")
            {
                new StreamReader(stream, Encoding.ASCII).ReadLine();
                var answer = Encoding.ASCII.GetBytes("REFUSED\n");
                stream.Write(answer, 0, answer.Length);
            }
            else if (args[0] == "smtp")
                ServeSmtp(stream, args[2]);
        }
    }

    static int mails;

    // One SMTP session: envelope commands answered, the DATA part (dot-unstuffed) saved with
    // the envelope in front of it.
    static void ServeSmtp(NetworkStream stream, string folder)
    {
        var reader = new StreamReader(stream, Encoding.ASCII);
        var writer = new StreamWriter(stream, Encoding.ASCII) { NewLine = "\r\n", AutoFlush = true };
        writer.WriteLine("220 localhost SMTP stand-in");
        var envelope = new StringBuilder();
        string line;
        while ((line = reader.ReadLine()) != null)
        {
            string verb = line.Length >= 4 ? line.Substring(0, 4).ToUpperInvariant() : line.ToUpperInvariant();
            switch (verb)
            {
                case "EHLO":
                case "HELO":
                    writer.WriteLine("250 localhost");
                    break;
                case "MAIL":
                    envelope.Clear().AppendLine("X-Envelope: " + line);
                    writer.WriteLine("250 OK");
                    break;
                case "RCPT":
                    envelope.AppendLine("X-Envelope: " + line);
                    writer.WriteLine("250 OK");
                    break;
                case "DATA":
                    writer.WriteLine("354 End data with <CR><LF>.<CR><LF>");
                    var mail = new StringBuilder(envelope.ToString());
                    while ((line = reader.ReadLine()) != null && line != ".")
                        mail.AppendLine(line.StartsWith("..") ? line.Substring(1) : line);
                    Directory.CreateDirectory(folder);
                    int n = Interlocked.Increment(ref mails);
                    File.WriteAllText(Path.Combine(folder, "mail-" + DateTime.Now.ToString("HHmmss") + "-" + n + ".eml"), mail.ToString());
                    writer.WriteLine("250 OK queued");
                    break;
                case "QUIT":
                    writer.WriteLine("221 Bye");
                    return;
                case "RSET":
                case "NOOP":
                    writer.WriteLine("250 OK");
                    break;
                default:
                    writer.WriteLine("502 Command not implemented");
                    break;
            }
        }
    }
}
