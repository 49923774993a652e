/*
 * Drives the chart as a host does: SetupLine, AddTick, the painting options and the context menu,
 * reading back what it paints from the pixels of DrawToBitmap.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace alveRa.Tests
{
    public class alveRaTests
    {
        /// <summary>
        /// Sets the invariant culture on the test's thread, so rate strings such as 1.3000 parse
        /// with a dot and formatted rates group thousands with a comma, as the expected strings
        /// assume.
        /// </summary>
        public alveRaTests()
        {
            Thread.CurrentThread.CurrentCulture = CultureInfo.InvariantCulture;
        }

        /// <summary>
        /// Every chart built here opens at 1.3000 with four decimals; the point assertions read its
        /// price window as 1.2980 to 1.3020, centred on the open.
        /// </summary>
        static alveRa NewChart()
        {
            alveRa chart = new alveRa();
            chart.Size = new Size(600, 300);
            chart.SetupLine("1.3000", "1.2900", "1.3100", "EUR_USD", alveRa.CurrencyPairs.EUR_USD, 4);
            return chart;
        }

        static Bitmap Paint(Control c)
        {
            // DrawToBitmap paints the control into a bitmap of its own size, so the tests can read
            // the pixels of a chart that sits on no form.
            Bitmap b = new Bitmap(c.Width, c.Height);
            c.DrawToBitmap(b, new Rectangle(0, 0, c.Width, c.Height));
            return b;
        }

        static bool Near(Color c, Color e)
        {
            // A colour matches when each of R, G and B is within 39 of the expected one, so a
            // pixel blended at an edge can still count.
            return Math.Abs(c.R - e.R) < 40 && Math.Abs(c.G - e.G) < 40 && Math.Abs(c.B - e.B) < 40;
        }

        static bool Any(Bitmap b, float x, float y, int r, Func<Color, bool> match)
        {
            // Scans a square of 2r + 1 pixels a side around the truncated point and skips pixels
            // off the bitmap; with r = 2 it checks 25 pixels.
            for (int i = (int)x - r; i <= (int)x + r; i++)
                for (int j = (int)y - r; j <= (int)y + r; j++)
                    if (i >= 0 && j >= 0 && i < b.Width && j < b.Height && match(b.GetPixel(i, j)))
                        return true;
            return false;
        }

        // A dot of the point drawn at p.
        static bool Dot(Bitmap b, PointF p, Func<Color, bool> match)
        {
            // Radius 2 lets a mark sit up to two pixels off its computed position.
            return Any(b, p.X, p.Y, 2, match);
        }

        /// <summary>
        /// Color.Green (0, 128, 0) passes; Color.DarkGray fails both this test and Red, so a grid
        /// line never counts as a point.
        /// </summary>
        static bool Green(Color c) { return c.G > 80 && c.R < 60 && c.B < 60; }
        static bool Red(Color c) { return c.R > 150 && c.G < 80 && c.B < 80; }

        // The frame starts at (5, 5); its right and bottom axes are the first light pixels met
        // inside it.
        static RectangleF Frame(Bitmap b, Color light)
        {
            // Scans right along row 6 and down column 8 from inside the frame; if no matching
            // pixel appears, GetPixel throws once the scan leaves the bitmap.
            int right = 6, bottom = 6;
            while (!Near(b.GetPixel(right, 6), light)) right++;
            while (!Near(b.GetPixel(8, bottom), light)) bottom++;
            // Left and top are fixed at 5, so only the right and bottom edges are measured.
            return RectangleF.FromLTRB(5, 5, right, bottom);
        }

        // Where point i with the given bid is drawn, for a window of min to max.
        static PointF At(RectangleF f, int i, double bid, double min, double max)
        {
            // The frame width less 5 is split into 30 slots, with point i set i slots in from a
            // 10-pixel inset, and the price is scaled linearly from bottom to top. For a frame 500
            // wide from x 5 and 250 high down to y 255, point 2 at 1.3008 in 1.298 to 1.302 lands
            // at x = 5 + 16.5 × 2 + 10 = 48 and y = 255 − 250 × 0.7 = 80.
            return new PointF(f.Left + (f.Width - 5) / 30 * i + 10,
                              (float)(f.Bottom - f.Height * (bid - min) / (max - min)));
        }

        [Fact]
        public void SetupLine_PaintsTheFrameGridLabelsAndTheOpenAtTheCentre()
        {
            Bitmap b = Paint(NewChart());
            RectangleF f = Frame(b, Color.White);

            // The corner outside the frame is expected in the default black background, and the
            // left edge at x 5 in the default dark gray.
            Assert.True(Near(b.GetPixel(1, 1), Color.Black));
            Assert.True(Near(b.GetPixel(5, 100), Color.DarkGray));
            // In a 600 by 300 chart the frame reaches past x 500 and y 250, leaving a strip to its
            // right where white label pixels are expected at mid height.
            Assert.True(f.Right > 500 && f.Bottom > 250);
            Assert.True(Any(b, f.Right - 10, f.Top + f.Height / 2, 1, c => Near(c, Color.DarkGray)));
            Assert.True(Any(b, f.Right + 20, f.Top + f.Height / 2, 8, c => Near(c, Color.White)));
            // The open, the only point, is drawn green at mid height, the centre of the window.
            Assert.True(Any(b, f.Left + 10, f.Top + f.Height / 2, 2, Green));
        }

        [Fact]
        public void SetupLine_LaysOutAChartPaintedBeforeItOrNarrowerThanTwoTimeLabels()
        {
            // A chart painted once before SetupLine must, once it is set up, lay its frame out
            // exactly as a chart set up before any painting.
            alveRa late = new alveRa();
            late.Size = new Size(600, 300);
            Paint(late);
            late.SetupLine("1.3000", "1.2900", "1.3100", "EUR_USD", alveRa.CurrencyPairs.EUR_USD, 4);
            Assert.Equal(Frame(Paint(NewChart()), Color.White), Frame(Paint(late), Color.White));

            alveRa narrow = NewChart();
            // At 150 pixels wide the chart still draws the tick at point 1 where At puts it, green
            // since the price rose from the open.
            narrow.Width = 150;
            narrow.AddTick("1.3008", DateTime.Now);
            Bitmap b = Paint(narrow);
            Assert.True(Dot(b, At(Frame(b, Color.White), 1, 1.3008, 1.298, 1.302), Green));
        }

        [Fact]
        public void AddTick_ColoursTheWholeLineByTheLatestMove()
        {
            alveRa chart = NewChart();
            chart.AddTick("1.3008", DateTime.Now);
            Bitmap b = Paint(chart);
            RectangleF f = Frame(b, Color.White);
            PointF open = At(f, 0, 1.3, 1.298, 1.302);
            Assert.True(Dot(b, open, Green));
            Assert.True(Dot(b, At(f, 1, 1.3008, 1.298, 1.302), Green));

            // The fall to 1.3004 recolours every point red, the open included.
            chart.AddTick("1.3004", DateTime.Now);
            b = Paint(chart);
            Assert.False(Dot(b, open, Green));
            Assert.True(Dot(b, open, Red));
            Assert.True(Dot(b, At(f, 2, 1.3004, 1.298, 1.302), Red));
        }

        [Fact]
        public void AddTick_ScrollsTheWindowAStepAtATimeUpAndDown()
        {
            alveRa chart = NewChart();
            // 1.3025 passes the top of 1.2980 to 1.3020: two steps of 0.0004 up.
            chart.AddTick("1.3025", DateTime.Now);
            Bitmap b = Paint(chart);
            RectangleF f = Frame(b, Color.White);
            // The window moved up by 0.0008 and kept its height of 0.0040.
            Assert.True(Dot(b, At(f, 1, 1.3025, 1.2988, 1.3028), Green));

            // 1.2950 passes the bottom of 1.2988: ten steps down, to 1.2948 to 1.2988.
            chart.AddTick("1.2950", DateTime.Now);
            b = Paint(chart);
            // f from the first paint is reused, so the frame is expected to stay where it was
            // while the window moves.
            Assert.True(Dot(b, At(f, 2, 1.2950, 1.2948, 1.2988), Red));
        }

        [Fact]
        public void AddTick_KeepsTheLatestThirtyPoints()
        {
            alveRa chart = NewChart();
            // With the open, 36 points: the six oldest go, so the sixth tick is drawn first.
            for (int i = 1; i <= 35; i++)
                chart.AddTick(i == 6 ? "1.3016" : "1.3000", DateTime.Now);
            Bitmap b = Paint(chart);
            RectangleF f = Frame(b, Color.White);
            // The first of the thirty slots holds the sixth tick, 1.3016, and red is expected,
            // since after its drop back to 1.3000 only repeats of that price follow.
            Assert.True(Dot(b, At(f, 0, 1.3016, 1.298, 1.302), Red));
            // Slot 29, the last, holds the 35th tick.
            Assert.True(Dot(b, At(f, 29, 1.3, 1.298, 1.302), Red));
        }

        [Fact]
        public void AddTick_AnUnreadableRateThrowsAndAddsNothing()
        {
            alveRa chart = NewChart();
            // Under the invariant culture the extra commas and the x make the rate unparsable.
            Assert.Throws<FormatException>(() => chart.AddTick("1,30,00x", DateTime.Now));
            Bitmap b = Paint(chart);
            RectangleF f = Frame(b, Color.White);
            // No green near mid height at point 1's x means no point was added for the failed
            // tick.
            Assert.False(Any(b, At(f, 1, 1.3, 1.298, 1.302).X, f.Top + f.Height / 2, 3, Green));
        }

        [Fact]
        public void GridLines_DrawsPriceLinesDateLinesBothOrNone()
        {
            alveRa chart = NewChart();
            RectangleF f = Frame(Paint(chart), Color.White);
            // dt is the width of one of the thirty slots, as in At.
            float dt = (f.Width - 5) / 30;
            // A point on the fourth price line between date lines, and one on a date line between
            // price lines.
            PointF onPrice = new PointF(f.Left + 10 + dt * 20.5f, f.Bottom - f.Height * 0.4f);
            PointF onDate = new PointF(f.Left + 10 + dt * 20, f.Bottom - f.Height * 0.35f);
            // Each value of eGridLines is painted in turn: price lines are expected for Price and
            // Both, date lines for Date and Both, and neither for any other value.
            foreach (alveRa.eGridLines lines in Enum.GetValues(typeof(alveRa.eGridLines)))
            {
                chart.GridLines = lines;
                Bitmap b = Paint(chart);
                bool price = lines == alveRa.eGridLines.Price || lines == alveRa.eGridLines.Both;
                bool date = lines == alveRa.eGridLines.Date || lines == alveRa.eGridLines.Both;
                Assert.Equal(price, Any(b, onPrice.X, onPrice.Y, 1, c => Near(c, Color.DarkGray)));
                Assert.Equal(date, Any(b, onDate.X, onDate.Y, 1, c => Near(c, Color.DarkGray)));
            }
        }

        [Fact]
        public void Colours_ApplyWhenSetAndFallBackToTheDefaultsWhenEmpty()
        {
            alveRa chart = NewChart();
            chart.colorBack = Color.Navy;
            chart.colorGridDark = Color.Orange;
            chart.colorGridLight = Color.Yellow;
            chart.colorFontColor = Color.Magenta;
            chart.colorUp = Color.Cyan;
            Bitmap b = Paint(chart);
            // The frame is found with yellow now, because Frame looks for the light grid colour.
            RectangleF f = Frame(b, Color.Yellow);
            // Each colour set shows where its default did: navy background, orange frame edge,
            // magenta labels and cyan for the open drawn in the up colour.
            Assert.True(Near(b.GetPixel(1, 1), Color.Navy));
            Assert.True(Near(b.GetPixel(5, 100), Color.Orange));
            Assert.True(Any(b, f.Right + 20, f.Top + f.Height / 2, 8, c => Near(c, Color.Magenta)));
            Assert.True(Any(b, f.Left + 10, f.Top + f.Height / 2, 2, c => Near(c, Color.Cyan)));

            chart.colorDown = Color.Yellow;
            // A tick below the open turns the line to colorDown, checked at the open's position.
            chart.AddTick("1.2996", DateTime.Now);
            Assert.True(Any(Paint(chart), f.Left + 10, f.Top + f.Height / 2, 2, c => Near(c, Color.Yellow)));

            // Setting every colour to Color.Empty brings back the defaults: the same frame in
            // white, black background, dark gray edge, white labels and, after the fall, a red
            // line.
            chart.colorBack = chart.colorGridDark = chart.colorGridLight = Color.Empty;
            chart.colorFontColor = chart.colorUp = chart.colorDown = Color.Empty;
            b = Paint(chart);
            Assert.Equal(f, Frame(b, Color.White));
            Assert.True(Near(b.GetPixel(1, 1), Color.Black));
            Assert.True(Near(b.GetPixel(5, 100), Color.DarkGray));
            Assert.True(Any(b, f.Right + 20, f.Top + f.Height / 2, 8, c => Near(c, Color.White)));
            Assert.True(Any(b, f.Left + 10, f.Top + f.Height / 2, 2, Red));
        }

        [Fact]
        public void ResizeAndTest_LayTheChartOutAgain()
        {
            alveRa chart = NewChart();
            float right = Frame(Paint(chart), Color.White).Right;

            chart.Width = 500;
            // Narrowing by 100 pixels moves the right edge by exactly 100, so the strip to its
            // right keeps its width.
            Assert.Equal(right - 100, Frame(Paint(chart), Color.White).Right);

            chart.Font = new Font(chart.Font.FontFamily, 20);
            // A larger font alone leaves the layout as it was; only after test() is the right edge
            // more than 20 pixels further left.
            Assert.Equal(right - 100, Frame(Paint(chart), Color.White).Right);
            chart.test();
            Assert.True(Frame(Paint(chart), Color.White).Right < right - 120);
        }

        [Fact]
        public void FormatRateNormal_GivesTheDecimalsOfTheInstrument()
        {
            alveRa chart = new alveRa();
            // Decimals per instrument: two for USD_JPY, one for Gold_CFD, three for Silver_CFD,
            // none for Japan_225 and four for EUR_USD, each rounding 1234.567 and grouping
            // thousands.
            Assert.Equal("1,234.57", chart.FormatRateNormal(alveRa.CurrencyPairs.USD_JPY, 1234.567));
            Assert.Equal("1,234.6", chart.FormatRateNormal(alveRa.CurrencyPairs.Gold_CFD, 1234.567));
            Assert.Equal("1,234.567", chart.FormatRateNormal(alveRa.CurrencyPairs.Silver_CFD, 1234.567));
            Assert.Equal("1,235", chart.FormatRateNormal(alveRa.CurrencyPairs.Japan_225, 1234.567));
            Assert.Equal("1,234.5670", chart.FormatRateNormal(alveRa.CurrencyPairs.EUR_USD, 1234.567));
        }

        [Fact]
        public void ContextMenu_RaisesSwitchCurrencyPairForAnInstrumentAndForReset()
        {
            alveRa chart = new alveRa();
            chart.AddInstrumentToMenu("GBP_USD");
            ToolStripMenuItem instruments = (ToolStripMenuItem)chart.ContextMenuStrip.Items[0];
            ToolStripItem reset = chart.ContextMenuStrip.Items[1];
            // Clicked while SwitchCurrencyPair has no handler, the item is expected not to throw.
            instruments.DropDownItems[0].PerformClick();

            List<string> events = new List<string>();
            chart.SwitchCurrencyPair += (pair, flag) => events.Add(pair + " " + flag);
            instruments.DropDownItems[0].PerformClick();
            // Before any SetupLine, reset raises no event, while the instrument item raises its
            // name with flag 0.
            reset.PerformClick();
            Assert.Equal(new[] { "GBP_USD 0" }, events);

            chart.SetupLine("1.3000", "1.2900", "1.3100", "EUR_USD", alveRa.CurrencyPairs.EUR_USD, 4);
            chart.SetupLine("1.3000", "1.2900", "1.3100", "EUR_USD", alveRa.CurrencyPairs.EUR_USD, 4);
            // After SetupLine, reset raises the pair given there with flag 1.
            reset.PerformClick();
            Assert.Equal(new[] { "GBP_USD 0", "EUR_USD 1" }, events);
        }

        class MouseChart : alveRa
        {
            /// <summary>
            /// Calls the protected mouse handlers directly; move takes precedence over down, and
            /// with neither set the call is a button up.
            /// </summary>
            public void Mouse(MouseButtons button, int x, int y, bool down, bool move = false)
            {
                // One click and a wheel delta of 0.
                MouseEventArgs e = new MouseEventArgs(button, 1, x, y, 0);
                if (move) OnMouseMove(e);
                else if (down) OnMouseDown(e);
                else OnMouseUp(e);
            }
        }

        [Fact]
        public void Mouse_ShowsTheTooltipOverAPointAndTheMenuOnRightButtonUp()
        {
            MouseChart chart = new MouseChart();
            chart.Size = new Size(600, 300);
            Form form = new Form();
            form.Controls.Add(chart);
            // The form is shown and its messages pumped so the chart has a window and its context
            // menu can become visible.
            form.Show();
            chart.SetupLine("1.3000", "1.2900", "1.3100", "EUR_USD", alveRa.CurrencyPairs.EUR_USD, 4);
            Application.DoEvents();

            // The handlers raise the mouse events last, so an event seen means the tooltip was
            // built and shown without error.
            List<string> seen = new List<string>();
            chart.MouseDown += (s, e) => seen.Add("down");
            chart.MouseMove += (s, e) => seen.Add("move");
            chart.MouseUp += (s, e) => seen.Add(e.Button.ToString());
            chart.Mouse(MouseButtons.Left, 12, 100, true);
            chart.Mouse(MouseButtons.Left, 14, 110, true, true);
            chart.Mouse(MouseButtons.Left, 14, 110, false);
            // A left button up leaves the menu hidden, while the right button up shows it.
            Assert.False(chart.ContextMenuStrip.Visible);
            chart.Mouse(MouseButtons.Right, 14, 110, false);
            Application.DoEvents();
            Assert.Equal(new[] { "down", "move", "Left", "Right" }, seen);
            Assert.True(chart.ContextMenuStrip.Visible);
            // Closing the menu and the form leaves no window open after the test.
            chart.ContextMenuStrip.Close();
            form.Close();
        }
    }
}
