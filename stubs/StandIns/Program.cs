// Plain stand-ins for the hosts the cash register talks to on the network, for test runs and
// ./run pos only. All listen on 127.0.0.1.
//   StandIns printer <port> <folder>  a network receipt printer: appends every byte it receives
//                                     to <folder>/printer-<port>.txt
//   StandIns licence <port>           a licence server that refuses every request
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
            Console.Error.WriteLine("usage: StandIns printer <port> <folder> | licence <port>");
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
        }
    }
}
