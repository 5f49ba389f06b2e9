// Stand-in for the vendor's web API (licence, tickets, online projects, calculation), which can't be had.
// Usage: mono WebApi.exe PORT SECRETKEY  — listens on http://127.0.0.1:PORT/ until killed.
using System;
using System.Net;

namespace WebApi
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("usage: WebApi.exe PORT SECRETKEY");
                return 2;
            }
            var prefix = $"http://127.0.0.1:{int.Parse(args[0])}/";
            var server = new ApiServer(args[1]);
            var listener = new HttpListener();
            listener.Prefixes.Add(prefix);
            listener.Start();
            Console.WriteLine("listening on " + prefix);
            while (true)
            {
                var context = listener.GetContext();
                try { server.Handle(context); }
                catch (Exception ex) { Console.Error.WriteLine(ex); }
            }
        }
    }
}
