/*
 * Hosts one alveRa chart on a form. The command line gives the instrument (a CurrencyPairs name),
 * the period open, low and high, then the prices that follow; each SwitchCurrencyPair event is
 * written to standard output with its pair and reset flag.
 */
using System;
using System.Windows.Forms;

namespace alveRa.Example
{
    static class Program
    {
        [STAThread]
        static int Main(string[] args)
        {
            if (args.Length < 4)
            {
                Console.Error.WriteLine("usage: alveRa.Example INSTRUMENT OPEN LOW HIGH [PRICE...]");
                return 2;
            }

            alveRa.CurrencyPairs cpid = (alveRa.CurrencyPairs)Enum.Parse(typeof(alveRa.CurrencyPairs), args[0]);
            // The precision is the number of decimals written in the open.
            int dot = args[1].IndexOf('.');
            byte precision = (byte)(dot < 0 ? 0 : args[1].Length - dot - 1);

            Form form = new Form();
            form.Text = args[0];
            form.ClientSize = new System.Drawing.Size(640, 360);
            alveRa chart = new alveRa();
            chart.Dock = DockStyle.Fill;
            form.Controls.Add(chart);

            chart.SwitchCurrencyPair += delegate(string pair, int resetFlag)
            {
                Console.WriteLine("SwitchCurrencyPair " + pair + " " + resetFlag);
            };
            chart.AddInstrumentToMenu("EUR_USD");
            chart.AddInstrumentToMenu("GBP_USD");
            chart.AddInstrumentToMenu("USD_JPY");

            chart.SetupLine(args[1], args[2], args[3], args[0], cpid, precision);
            for (int i = 4; i < args.Length; i++)
                chart.AddTick(args[i], DateTime.Now);

            Application.Run(form);
            return 0;
        }
    }
}
