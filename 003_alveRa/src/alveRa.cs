/*
 * Draws a scrolling line chart of up to thirty bid prices inside a Windows Forms control, and
 * raises an event when the user picks another instrument or a reset from the context menu. A
 * caller first passes the period open, low and high to SetupLine, which sizes a ten-step price
 * window around the open and records the first tick. Later prices arrive through AddTick, which
 * trims the list to the points on screen, shifts the window whenever a price reaches its edge and
 * requests a repaint. OnPaint computes the layout through SetupGrid whenever the cached area has
 * been reset, then DrawGrid draws the grid, labels and points from the shared window fields. Pens
 * and brushes are created lazily in DrawGrid and disposed by the colour setters so the next paint
 * rebuilds them, and the mouse handlers map the cursor to a stored point for a tooltip.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace alveRa
{
    public partial class alveRa : Control
    {
        /// <summary>
        /// Builds the context menu, turns on double buffering to reduce flicker from the full
        /// repaint after every tick, and allocates the point list and tooltip; nothing but the
        /// background is drawn until SetupLine has run.
        /// </summary>
        public alveRa()
        {
            InitializeComponent();
            DoubleBuffered = true;
            _listBids = new List<LinePoint>();
            _tooltip = new ToolTip();
        }

        /// <summary>
        /// Also caps the stored points: AddTick drops the oldest entries beyond this count, and
        /// DrawGrid and the mouse handlers divide the width by it to get column widths.
        /// </summary>
        private byte _pointsOnScreen = 30;	//number of lines to draw on screen
        private byte _precision = 0;	//how many places to the right of decimal the price needs to be truncated to
        /// <summary>
        /// SetupLine makes _gridMax - _gridMin exactly ten of these steps, and AddTick moves both
        /// bounds by whole steps, so the window stays ten steps tall.
        /// </summary>
        private double _gridStep = 0;		//the y step to increment up and down vertically
        private double _gridMin = 0;			//the lowest number(y) to display
        private double _gridMax = 0;			//the highest number(y) to display
        private eGridLines _gridLines = eGridLines.Both;
        /// <summary>
        /// Set by SetupLine; while false, DrawGrid returns at once and only the background appears.
        /// </summary>
        private bool _gridInitialized = false;	//have we setup the grid yet
        /// <summary>
        /// Direction of the latest change between consecutive bids; an equal bid keeps the previous
        /// value.
        /// </summary>
        private bool _directionUp = true;		//is the last point higher or lower than the last point

        //The property for setting whether to display price lines or date lines
        public eGridLines GridLines
        {
            get { return _gridLines; }
            set { _gridLines = value; }
        }

        /// <summary>
        /// Setting this changes the name sent by Reset Chart but not the tooltip title, which
        /// SetupLine stores separately in _pair.
        /// </summary>
        public string CurrencyPair
        {
            get { return _CurrencyPair; }
            set { _CurrencyPair = value; }
        }

        #region colors

        private Color _colorUp;		//line color when the price moves up
        private Color _colorDown;		//corresponding linecolor

        private Color _colorGridLight;
        private Color _colorGridDark;

        private Color _colorFontColor;	//font draw to the screen
        private Color _colorBack;	//background color

        #endregion colors

        #region pens
        private Pen _penUp;
        private Pen _penDown;

        private Pen _penGridLight;
        private Pen _penGridDark;

        private Brush _brushFont;
        private Brush _brushUp;
        private Brush _brushDown;
        #endregion pens

        #region dims
        /// <summary>
        /// RectangleF.Empty tells OnPaint to recompute the layout; SetupLine, OnResize and test set
        /// it to that.
        /// </summary>
        private RectangleF _gridArea;	//the rectangle in which drawing takes place, so the distance from the edge
        #region grid
        private SizeF _textSize;		//the size that the bid is sized
        private SizeF _textDateSize;	//the size of the char at which the data is drawn on the line
        /// <summary>
        /// Points per time label, e.g. 30 points with room for 5 labels gives a stamp on every 6th
        /// point.
        /// </summary>
        private byte _dateStep;		//how many lines before we snap a data stamp
        private byte _priceStep;		//how many lines before we snap a price stamp

        #endregion grid

        #region misc

        /// <summary>
        /// Empty makes OnPaint clear to black.
        /// </summary>
        public Color colorBack
        {
            get { return _colorBack; }
            set { _colorBack = value; Invalidate(); }
        }

        /// <summary>
        /// Disposing and nulling the cached pen and brush makes DrawGrid rebuild them with the new
        /// colour on the next paint; Empty falls back to green.
        /// </summary>
        public Color colorUp
        {
            get { return _colorUp; }
            set { _colorUp = value; _penUp?.Dispose(); _penUp = null; _brushUp?.Dispose(); _brushUp = null; Invalidate(); }
        }

        /// <summary>
        /// Same rebuild as colorUp; Empty falls back to red.
        /// </summary>
        public Color colorDown
        {
            get { return _colorDown; }
            set { _colorDown = value; _penDown?.Dispose(); _penDown = null; _brushDown?.Dispose(); _brushDown = null; Invalidate(); }
        }

        /// <summary>
        /// Empty falls back to white for the bottom and right axes.
        /// </summary>
        public Color colorGridLight
        {
            get { return _colorGridLight; }
            set { _colorGridLight = value; _penGridLight?.Dispose(); _penGridLight = null; Invalidate(); }
        }

        /// <summary>
        /// Empty falls back to dark grey for the frame and grid lines.
        /// </summary>
        public Color colorGridDark
        {
            get { return _colorGridDark; }
            set { _colorGridDark = value; _penGridDark?.Dispose(); _penGridDark = null; Invalidate(); }
        }

        /// <summary>
        /// Empty falls back to white for price and time labels.
        /// </summary>
        public Color colorFontColor
        {
            get { return _colorFontColor; }
            set { _colorFontColor = value; _brushFont?.Dispose(); _brushFont = null; Invalidate(); }
        }
        #endregion

        #endregion dims

        /// <summary>
        /// Forces the layout to be remeasured from the current font and size on the next paint, as
        /// a resize does.
        /// </summary>
        public void test()
        {
            _gridArea = RectangleF.Empty;
            Invalidate();
        }

        /// <summary>
        /// Chooses decimal places by instrument, with thousands grouping in the current culture:
        /// yen crosses and the listed commodities get two, gold and several indices one, silver
        /// three, the other indices none, and every other pair four. For example, 1234.567 for
        /// USD_JPY prints as 1,234.57 under a comma-and-point culture.
        /// </summary>
        public string FormatRateNormal(CurrencyPairs CPID, double TheRate)
        {
            switch (CPID)
            {
                case CurrencyPairs.USD_JPY:
                case CurrencyPairs.GBP_JPY:
                case CurrencyPairs.EUR_JPY:
                case CurrencyPairs.AUD_JPY:
                case CurrencyPairs.CHF_JPY:
                case CurrencyPairs.CAD_JPY:
                case CurrencyPairs.NZD_JPY:
                case CurrencyPairs.US_OIL:
                case CurrencyPairs.UK_OIL:
                case CurrencyPairs.SUGAR_11:
                case CurrencyPairs.US_DOLLAR_INDEX:
                case CurrencyPairs.Copper:
                case CurrencyPairs.Corn:
                case CurrencyPairs.Soybeans:
                    return TheRate.ToString("###,0.00");
                case CurrencyPairs.US_SP_500:
                case CurrencyPairs.US_Tech_100:
                case CurrencyPairs.Gold_CFD:
                case CurrencyPairs.AUS_200:
                case CurrencyPairs.UK_100:
                case CurrencyPairs.Germany_30:
                    return TheRate.ToString("###,0.0");
                case CurrencyPairs.Silver_CFD:
                    return TheRate.ToString("###,0.000");
                case CurrencyPairs.US_Wall_Street:
                case CurrencyPairs.France_40:
                case CurrencyPairs.EU_Stocks:
                case CurrencyPairs.Japan_225:
                case CurrencyPairs.Hong_Kong_40:
                    return TheRate.ToString("###,0");
            }
            return TheRate.ToString("###,0.0000");
        }

        /// <summary>
        /// Reserves a right margin as wide as the opening bid's text for price labels and a bottom
        /// margin for times. The date step divides the points by the number of time labels that fit
        /// minus one: a width of 600 over a 100-pixel label gives floor(6 - 1) = 5, so 30 / 5 = 6.
        /// Both the divisor and the step are at least 1, so a narrow or very wide chart still
        /// draws its points. Any exception leaves the fields after it with their earlier values.
        /// </summary>
        private void SetupGrid(Graphics g)
        {
            try
            {
                // _firstBid is set by SetupLine, so the price margin matches the opening quote's
                // text.
                _textSize = g.MeasureString(_firstBid, this.Font);
                _gridArea = new RectangleF(5.0f,
                                            5.0f,
                                            this.Width - 15.0f - _textSize.Width,
                                            this.Height - 5.0f - _textSize.Height);
                // A fixed sample string sets the width reserved for each time label.
                _textDateSize = g.MeasureString("---12:00:00-AM---", Font); //Enough space for seconds and am/pm

                _dateStep = (byte)Math.Max(1, this._pointsOnScreen / Math.Max(1, (int)Math.Floor(_gridArea.Width / _textDateSize.Width - 1.0f)));

                // Number of price label rows that fit: the area height over the text height plus
                // two pixels of gap.
                byte _priceRows = (byte)(_gridArea.Height / (_textSize.Height + 2.0f));

                // 10 / rows rounded up. With 4 rows the step is 3 and with 6 to 9 rows 2, so no
                // more labels are drawn than fit; 10 or more rows give 1.
                _priceStep = (byte)Math.Ceiling(10d / _priceRows);

                if (_priceStep <= 1)
                    _priceStep = 1;

            }
            catch
            { }
        }

        /// <summary>
        /// Draws the frame, grid lines, price labels, then the bid polyline with time stamps.
        /// Prices are mapped vertically through _gridMin to _gridMax and points horizontally by a
        /// fixed column width, so it relies on SetupLine for the window and on SetupGrid for the
        /// layout and label steps.
        /// </summary>
        private void DrawGrid(Graphics g)
        {
            Region oldClip = null, newClip = null;
            try
            {
                if (!_gridInitialized)
                    return;

                g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default;

                g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit;

                // oldClip limits plotted points to the inner rectangle, so bids outside the window
                // are cut off; newClip, the whole control, lets labels in the margins show.
                oldClip = new Region(_gridArea);	//save the clip rect to view- so its does not get the artifacts
                newClip = new Region(new Rectangle(0, 0, this.Width, this.Height));
                g.Clip = newClip;

                // The colour setters dispose and null these objects, so a changed colour is picked
                // up here; defaults apply when no colour was set.
                if (_penGridDark == null)
                {
                    if (_colorGridDark == Color.Empty)
                        _penGridDark = new Pen(Color.DarkGray);
                    else
                        _penGridDark = new Pen(_colorGridDark);
                }

                if (_penGridLight == null)
                {
                    if (_colorGridLight == Color.Empty)
                        _penGridLight = new Pen(Color.White);
                    else
                        _penGridLight = new Pen(_colorGridLight);
                }

                if (_brushFont == null)
                {
                    if (_colorFontColor == Color.Empty)
                        _brushFont = new SolidBrush(Color.White);
                    else
                        _brushFont = new SolidBrush(_colorFontColor);
                }

                if (_penUp == null)
                {
                    if (_colorUp == Color.Empty)
                        _penUp = new Pen(Color.Green);
                    else
                        _penUp = new Pen(_colorUp);
                }

                if (_brushUp == null)
                {
                    if (_colorUp == Color.Empty)
                        _brushUp = new SolidBrush(Color.Green);
                    else
                        _brushUp = new SolidBrush(_colorUp);
                }

                if (_penDown == null)
                {
                    if (_colorDown == Color.Empty)
                        _penDown = new Pen(Color.Red);
                    else
                        _penDown = new Pen(_colorDown);
                }

                if (_brushDown == null)
                {
                    if (_colorDown == Color.Empty)
                        _brushDown = new SolidBrush(Color.Red);
                    else
                        _brushDown = new SolidBrush(_colorDown);
                }

                //Draw Grid and axis
                g.DrawRectangle(_penGridDark, _gridArea.X, _gridArea.Y, _gridArea.Width, _gridArea.Height);
                // The bottom and right axes are drawn again in the light pen over the dark frame.
                g.DrawLine(_penGridLight, _gridArea.X, _gridArea.Bottom, _gridArea.Right, _gridArea.Bottom);
                g.DrawLine(_penGridLight, _gridArea.Right, _gridArea.Bottom, _gridArea.Right, _gridArea.Y);

                #region date lines
                // Column width shared by the vertical lines and the points, so point i sits on
                // line i at Left + 10 + i × step; a width of 605 gives a step of 20 and x values
                // 15, 35, 55 and so on.
                float _dtStep = (_gridArea.Width - 5) / _pointsOnScreen;

                for (int i = 0; i < _pointsOnScreen; i++)
                {
                    // The GridLines setting controls only the lines; price and time labels are
                    // drawn under every setting.
                    if (this._gridLines == eGridLines.Date || this._gridLines == eGridLines.Both)
                    {
                        g.DrawLine(_penGridDark, _gridArea.Left + _dtStep * i + 10, _gridArea.Bottom, _gridArea.Left + _dtStep * i + 10, _gridArea.Y);
                    }
                }

                #endregion date lines

                #region price lines
                float _pixelsPerPrice = (float)(_gridArea.Height / (_gridMax - _gridMin));
                float _y = 0f;
                double _ordinate = 0;

                for (int i = 1; i < 10; i++)
                {
                    _y = _gridArea.Y + _gridArea.Height - _pixelsPerPrice * (i * (float)_gridStep);
                    // Label value, e.g. _gridMin 1.2980 and a step of 0.0004 give 1.2992 at i = 3.
                    _ordinate = i * _gridStep + _gridMin;
                    if (this._gridLines == eGridLines.Price || this._gridLines == eGridLines.Both)
                        g.DrawLine(_penGridDark, _gridArea.X, _y, _gridArea.Right + 5, _y);
                    // Only every _priceStep-th line is labelled, centred vertically on the line in
                    // the right margin.
                    if (i % this._priceStep == 0)
                    {
                        g.DrawString(formatCurrencyString(_ordinate.ToString()), this.Font, this._brushFont,
                                     _gridArea.Right + 5, _y - _textSize.Height / 2);
                    }
                }

                #endregion price lines

                if (_listBids.Count == 0)
                    return;

                // Anti-aliasing applies only to the price line and dots, after the grid has been
                // drawn without it.
                g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;

                PointF _lastPoint = PointF.Empty;
                for (int i = 0; i < _listBids.Count; i++)
                {
                    // Restored on every pass because a time label on the previous point widened
                    // the clip.
                    g.Clip = oldClip;
                    // Height above the bottom comes from the bid's offset above _gridMin; a bid
                    // outside the window lands outside the area and is clipped.
                    _y = _gridArea.Y + _gridArea.Height - _pixelsPerPrice * ((float)_listBids[i].m_Bid - (float)_gridMin);

                    // Colour follows the latest tick's direction, so the whole line changes colour
                    // at once.
                    if (_directionUp)
                        g.FillEllipse(_brushUp, _gridArea.Left + _dtStep * i - 2 + 10, _y - 2, 4, 4);
                    else
                        g.FillEllipse(_brushDown, _gridArea.Left + _dtStep * i - 2 + 10, _y - 2, 4, 4);

                    // PointF.Empty marks the first point, which gets a dot but no segment.
                    if (_lastPoint != PointF.Empty)
                    {
                        if (_directionUp)
                            g.DrawLine(_penUp, _lastPoint.X, _lastPoint.Y, _gridArea.Left + _dtStep * i + 10, _y);
                        else
                            g.DrawLine(_penDown, _lastPoint.X, _lastPoint.Y, _gridArea.Left + _dtStep * i + 10, _y);
                    }

                    _lastPoint = new PointF(_gridArea.Left + _dtStep * i + 10, _y);

                    string _time = _listBids[i].m_Date.ToLongTimeString();	//dynamically create the time we will display along the bottom

                    // Time stamps go on every _dateStep-th point, never the oldest, each with a
                    // 10-pixel tick rising from the bottom axis.
                    if (i % this._dateStep == 0 && i != 0)
                    {
                        g.Clip = newClip;
                        g.DrawString(_time, this.Font, this._brushFont,
                                     _lastPoint.X - g.MeasureString(_time, this.Font).Width / 2, _gridArea.Bottom + 2);
                        g.DrawLine(_penGridDark, _lastPoint.X, _gridArea.Bottom, _lastPoint.X, _gridArea.Bottom - 10);
                    }
                }
            }
            catch
            { }
            finally
            {
                // g.Clip keeps its own copy, so both regions are released on every paint.
                if (oldClip != null) oldClip.Dispose();
                if (newClip != null) newClip.Dispose();
            }
        }

        /// <summary>
        /// One plotted tick: the bid and the time it was received, used for placement, time labels
        /// and the tooltip.
        /// </summary>
        private class LinePoint
        {
            public double m_Bid;
            public DateTime m_Date;

            public LinePoint(double bid, DateTime date)
            {
                m_Bid = bid;
                m_Date = date;
            }

            public LinePoint()
            {
                m_Bid = 0;
                m_Date = DateTime.Now;
            }

        }

        /// <summary>
        /// Currency Pair List
        /// </summary>
        public enum CurrencyPairs
        {
            GBP_USD = 0,
            EUR_USD = 1,
            USD_JPY = 2,
            USD_CHF = 3,
            AUD_USD = 4,
            USD_CAD = 5,
            EUR_GBP = 6,
            EUR_CHF = 7,
            GBP_JPY = 8,
            EUR_JPY = 9,
            NZD_USD = 10,
            AUD_CAD = 11,
            AUD_JPY = 12,
            AUD_NZD = 13,
            CHF_JPY = 14,
            EUR_CAD = 15,
            GBP_CHF = 16,
            EUR_AUD = 17,
            CAD_JPY = 18,
            NZD_JPY = 19,
            USD_HKD = 20,
            GBP_AUD = 21,
            GBP_CAD = 22,
            GBP_NZD = 23,
            EUR_NZD = 24,
            AUD_CHF = 25,
            CAD_CHF = 26,
            NZD_CAD = 27,
            NZD_CHF = 28,
            GBP_HKD = 29,
            EUR_HKD = 30,
            JPY_HKD = 31,
            CHF_HKD = 32,
            AUD_HKD = 33,
            CAD_HKD = 34,
            NZD_HKD = 35,
            US_SP_500 = 36,
            US_Tech_100 = 37,
            US_Wall_Street = 38,
            Gold_CFD = 39,
            Silver_CFD = 40,
            AUS_200 = 41,
            UK_100 = 42,
            Germany_30 = 43,
            France_40 = 44,
            EU_Stocks = 45,
            Japan_225 = 46,
            Hong_Kong_40 = 47,
            /// <summary>
            /// No member has the value 48.
            /// </summary>
            US_OIL = 49,
            UK_OIL = 50,
            SUGAR_11 = 51,
            US_DOLLAR_INDEX = 52,
            Copper = 53,
            Corn = 54,
            Soybeans = 55
        };

        /// <summary>
        /// DrawGrid draws vertical lines for Date or Both and horizontal lines for Price or Both.
        /// </summary>
        public enum eGridLines
        {
            None = 0,
            Price = 1,
            Date = 2,
            Both = 3
        };

        /// <summary>
        /// ResetFlag is 1 when Reset Chart raises the event with the current pair, and 0 when an
        /// instrument item raises it with its menu text.
        /// </summary>
        public delegate void SwitchCurrencyPairHandler(string CurrencyPair, int ResetFlag);

        public event SwitchCurrencyPairHandler SwitchCurrencyPair = null;

        /// <summary>
        /// With no handler attached, a menu click has no effect.
        /// </summary>
        private void OnSwitchCurrencyPair(string cp, int ResetFlag)
        {
            if (SwitchCurrencyPair != null)
                SwitchCurrencyPair(cp, ResetFlag);
        }

        /// <summary>
        /// Each call adds another item, even for a name already listed.
        /// </summary>
        public void AddInstrumentToMenu(string Instrument)
        {
            System.Windows.Forms.ToolStripItem tsi = SwitchCurrencyPairMenu.DropDownItems.Add(Instrument);
            tsi.Click += new EventHandler(tsmi_Click);
        }

        // This Function Sets the line up for the first iteration
        //  Bid is the Period Open
        //  BidLow is the Period Low
        //  AskHigh is the Period High
        public void SetupLine(string Bid, string BidLow, string AskHigh, string Pair, CurrencyPairs cpid, byte Precision)
        {
            // Example: bid 1.3000, low 1.2900, high 1.3100 and precision 4 give w = 0.002, a step
            // of 0.0004 and a final window of 1.2980 to 1.3020, ten steps centred on the bid.
            // Parsed outside the try, as in AddTick, so a price the current culture cannot read
            // throws to the caller and no field is changed.
            double dBid = Convert.ToDouble(Bid);
            double dLow = Convert.ToDouble(BidLow);
            double dHigh = Convert.ToDouble(AskHigh);

            try
            {
                _firstBid = Bid;
                _gridArea = RectangleF.Empty;

                _CurrencyPair = Pair;
                _CurrencyPairId = cpid;
                _pair = Pair;
                _precision = Precision;

                double w = dHigh - dLow;    //width of the range
                w /= 10;
                _gridMin = dBid - w;
                _gridMax = dBid + w;

                // The first window serves only to derive a step equal to one fiftieth of the
                // period range.
                _gridStep = (_gridMax - _gridMin) / 10;
                _gridStep = Math.Round(_gridStep, Precision);
                // A flat period, or a range too small for the precision, rounds to zero, so the
                // smallest unit at that precision is used instead, e.g. 0.0001 at precision 4.
                if (_gridStep == 0)
                    _gridStep = (1d / Math.Pow(10, Precision));

                // Recentres the window on the bid at exactly five rounded steps on each side.
                _gridMax = dBid + _gridStep * 5;
                _gridMin = dBid - _gridStep * 5;

                // Later calls start a fresh line; only the first call wires Reset Chart, so the
                // handler is not attached twice.
                if (_gridInitialized)
                    _listBids.Clear();
                else
                    ResetChart.Click += new EventHandler(ResetChart_Click);
                
                _gridInitialized = true;

                // The opening bid becomes the first point, stamped with the current time.
                AddTick(Bid, DateTime.Now);

            }
            catch
            { }

        }

        /// <summary>
        /// Asks the host to reload the current instrument, and writes the event arguments to the
        /// debug output.
        /// </summary>
        private void ResetChart_Click(object sender, EventArgs e)
        {
            Debug.WriteLine(e);
            OnSwitchCurrencyPair(_CurrencyPair, 1);
        }

        private void tsmi_Click(object sender, EventArgs e)
        {
            OnSwitchCurrencyPair(((ToolStripMenuItem)sender).Text, 0);
        }


        /// <summary>
        /// Holds at most _pointsOnScreen ticks, oldest first; index i is drawn in column i.
        /// </summary>
        private List<LinePoint> _listBids;
        private ToolTip _tooltip;
        private string _CurrencyPair = "";
        private CurrencyPairs _CurrencyPairId;
        private string _firstBid;
        private string _pair;
        
        // This Function adds a tick to the stream and checks if we need to resize the window
        public void AddTick(string rate, System.DateTime date)
        {
            // Parsed outside the try, so a rate the current culture cannot read throws to the
            // caller and nothing is added.
            double dRate = Convert.ToDouble(rate);

            try
            {
                // After adding, the oldest entries are removed until 30 remain; with one tick per
                // call this removes one, and each loop below is capped at 31 passes.
                _listBids.Add(new LinePoint(dRate, date));

                if (_listBids.Count > 1)
                {
                    // Equal bids leave _directionUp unchanged.
                    if (_listBids[_listBids.Count - 1].m_Bid > _listBids[_listBids.Count - 2].m_Bid)
                        _directionUp = true;
                    else if (_listBids[_listBids.Count - 1].m_Bid < _listBids[_listBids.Count - 2].m_Bid)
                        _directionUp = false;
                }

                //The list itself only needs to hold the number of points that are going to be displayed, so check the array
                //Here we just keep only what needs to be displayed with priority for new entries
                for (int i = 0; i <= 30 && _listBids.Count > _pointsOnScreen; i++)
                    _listBids.RemoveAt(0);

                //the important piece, resize the chart to fit points near the upper and lower bounds
                for (int i = 0; i <= 30 && dRate >= _gridMax; i++)
                {
                    // Scrolls up one step while the price is at or above the top, keeping the
                    // window ten steps tall. For example, max 1.3020, step 0.0004 and rate 1.3025
                    // shift twice, to 1.2988 through 1.3028. The pass cap also ends the loop when
                    // the step is zero.
                    _gridMax += _gridStep;
                    _gridMin += _gridStep;
                }

                for (int i = 0; i <= 30 && dRate <= _gridMin; i++)
                {
                    // Same scroll downward for a price at or below the bottom; stored points left
                    // outside the new window are clipped in DrawGrid.
                    _gridMax -= _gridStep;
                    _gridMin -= _gridStep;
                }

                // OnPaint redraws everything from the list, so a new tick only needs an
                // invalidation.
                Invalidate();

            }
            catch
            { }
        }

        //Protected rollout methods
        protected override void OnPaint(PaintEventArgs pe)
        {
            if (_colorBack == Color.Empty)
                pe.Graphics.Clear(Color.Black);
            else
                pe.Graphics.Clear(_colorBack);

            try
            {
                // Layout is computed on the first paint after construction, a resize or test, when
                // a Graphics is available for measuring text.
                if (_gridArea == RectangleF.Empty)
                    SetupGrid(pe.Graphics);

                DrawGrid(pe.Graphics);
            }
            catch
            {
                // An exception from layout or drawing clears the whole control to the background,
                // discarding a partly drawn frame.
                if (_colorBack == Color.Empty)
                    pe.Graphics.Clear(Color.Black);
                else
                    pe.Graphics.Clear(_colorBack);
            }

            base.OnPaint(pe);
        }

        protected override void OnResize(EventArgs e)
        {
            try
            {
                // Drops the cached layout so the next paint remeasures margins and steps for the
                // new size.
                _gridArea = RectangleF.Empty;
                this.Invalidate();
                base.OnResize(e);
            }
            catch
            { }
        }

        /// <summary>
        /// While the left button is down over the plot, the column is e.X divided by width / 30,
        /// floored: a width of 600 gives 20-pixel columns, so x = 95 selects the fifth stored tick.
        /// No tooltip appears when that column has no tick yet.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            try
            {
                if (e.Button == MouseButtons.Left)
                {
                    if (_gridArea.Contains(e.Location))
                    {
                        float _w = _gridArea.Width / _pointsOnScreen;
                        int _location = (int)Math.Floor(e.X / _w);

                        if (_location < _listBids.Count)
                        {
                            string _rate = formatCurrencyString(_listBids[_location].m_Bid.ToString());
                            string _time = _listBids[_location].m_Date.ToLongTimeString();

                            _tooltip.Show(_pair + System.Environment.NewLine + "Bid:   " +
                                          _rate + System.Environment.NewLine + "Time: " +
                                          _time, this, e.X + 10, e.Y + 10);
                        }
                    }
                }

                base.OnMouseDown(e);
            }
            catch
            { }
        }

        /// <summary>
        /// Same lookup as OnMouseDown, so the tooltip follows the cursor while dragging with the
        /// left button held.
        /// </summary>
        protected override void OnMouseMove(MouseEventArgs e)
        {
            try
            {
                if (e.Button == MouseButtons.Left)
                {
                    if (_gridArea.Contains(e.Location))
                    {
                        float _w = _gridArea.Width / _pointsOnScreen;
                        int _location = (int)Math.Floor(e.X / _w);

                        if (_location < _listBids.Count)
                        {
                            string _rate = formatCurrencyString(_listBids[_location].m_Bid.ToString());
                            string _time = _listBids[_location].m_Date.ToLongTimeString();

                            _tooltip.Show(_pair + System.Environment.NewLine + "Bid:   " +
                                          _rate + System.Environment.NewLine + "Date: " +
                                          _time, this, e.X + 10, e.Y + 10);
                        }
                    }
                }

                base.OnMouseMove(e);
            }
            catch
            { }
        }

        /// <summary>
        /// Releasing the left button hides the tooltip; releasing the right button opens the
        /// context menu.
        /// </summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            try
            {
                if (e.Button == MouseButtons.Left)
                {
                    _tooltip.Hide(this);
                }
                else if (e.Button==MouseButtons.Right)
                {
                    ContextMenu1.Show(this, e.Location);
                }
                base.OnMouseUp(e);
            }
            catch
            { }
        }

        //Helper methods
        private string formatCurrencyString(string s)
        {
            // Parses the bid's default text back to a number, in the current culture both ways,
            // and formats it with the decimals for the instrument set in SetupLine.
            return FormatRateNormal(this._CurrencyPairId,Convert.ToDouble(s));	//format the string
        }
		/// <summary>
		/// Created in InitializeComponent. AddInstrumentToMenu fills the instrument submenu, and
		/// SetupLine wires Reset Chart's click.
		/// </summary>
		private ContextMenuStrip ContextMenu1;
		private ToolStripMenuItem SwitchCurrencyPairMenu;
		private ToolStripMenuItem ResetChart;
    }
}
