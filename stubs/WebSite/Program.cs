// Stand-in for the PeldeLia.com web site, not the real site: runs Site on 127.0.0.1 until the process
// is ended. Usage: WebSite.exe [port], port 8580 by default (the program's
// settings point there).
using System;
using System.Threading;

namespace WebSite
{
    static class Program
    {
        static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 8580;
            Site site = new Site(port);
            site.Start();
            Console.WriteLine("Listening on http://127.0.0.1:{0}/", port);
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
