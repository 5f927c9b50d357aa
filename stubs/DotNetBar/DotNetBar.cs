// Stand-in for DevComponents DotNetBar, a WinForms control suite that no package registry serves.
// It holds the controls and members that LorviLio's frmMain uses, as working WinForms controls:
// TextBoxX is a TextBox with up to two buttons, DateTimeInput a date/time picker that can be
// empty, DoubleInput a number box, PageSlider shows one page at a time, SuperTooltip shows its
// text on hover. A DateTimeInput's drop-down button shortcut (Alt+Down) opens a calendar or a
// list of times. Members that only style a control keep their value and do nothing else.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    [Flags]
    public enum eAmbientSettings { None = 0, Enabled = 1, Font = 2 }
    public enum eColorSchemePart { None, BarBackground, BarBackground2, BarDockedBorder, PanelBackground, PanelBackground2 }
    public enum eCornerType { Square }
    public enum eDotNetBarStyle { Metro }
    public enum eShortcut { None, AltDown, F2 }
    public enum eStyle { Metro }
    public enum eStyleBorderType { None, Solid }
    public enum eTooltipColor { Blue }

    /// <summary>Style settings of an element (borders, backgrounds); kept, not drawn.</summary>
    public class ElementStyle
    {
        public string Class { get; set; } = "";
        public eCornerType CornerType { get; set; }
        public eColorSchemePart BackColorSchemePart { get; set; }
        public eColorSchemePart BackColor2SchemePart { get; set; }
        public int BackColorGradientAngle { get; set; }
        public eStyleBorderType BorderTop { get; set; }
        public eColorSchemePart BorderTopColorSchemePart { get; set; }
        public int BorderTopWidth { get; set; }
    }

    public class StyleManager : Component
    {
        public StyleManager(IContainer container) { container.Add(this); }
        public eStyle ManagerStyle { get; set; }
        public Metro.ColorTables.MetroColorGeneratorParameters MetroColorParameters { get; set; }
    }

    public class StyleManagerAmbient : Component
    {
        public StyleManagerAmbient(IContainer container) { container.Add(this); }
        public void SetEnableAmbientSettings(Control control, eAmbientSettings settings) { }
    }

    public class SuperTooltipInfo
    {
        public SuperTooltipInfo(string headerText, string footerText, string bodyText, Image bodyImage, Image footerImage, eTooltipColor color)
        {
            HeaderText = headerText;
            BodyText = bodyText;
        }
        public string HeaderText { get; }
        public string BodyText { get; }
    }

    /// <summary>Shows a control's header and body text when the mouse rests on it.</summary>
    public class SuperTooltip : Component
    {
        private readonly ToolTip tip = new ToolTip();
        public string LicenseKey { get; set; }
        public void SetSuperTooltip(Control control, SuperTooltipInfo info)
        {
            tip.SetToolTip(control, info == null ? null : info.HeaderText + Environment.NewLine + info.BodyText);
        }
        protected override void Dispose(bool disposing)
        {
            if (disposing) tip.Dispose();
            base.Dispose(disposing);
        }
    }
}

namespace DevComponents.DotNetBar.Metro
{
    public class MetroForm : Form { }
}

namespace DevComponents.DotNetBar.Metro.ColorTables
{
    public class MetroColorGeneratorParameters
    {
        public MetroColorGeneratorParameters(Color canvasColor, Color baseColor) { CanvasColor = canvasColor; BaseColor = baseColor; }
        public Color CanvasColor { get; }
        public Color BaseColor { get; }
    }
}

namespace DevComponents.Editors
{
    using DevComponents.DotNetBar;

    public enum eDateTimePickerFormat { Short, Long, Time }

    /// <summary>One of an input's buttons: shown at its right edge while Visible.</summary>
    public class InputButtonSettings
    {
        internal readonly Button Button = new Button { Dock = DockStyle.Right, Width = 32, Visible = false, FlatStyle = FlatStyle.Flat, TabStop = false, Cursor = Cursors.Default };
        public InputButtonSettings() { Button.FlatAppearance.BorderSize = 0; }
        public Image Image { get { return Button.Image; } set { Button.Image = value; } }
        public bool Visible { get { return Button.Visible; } set { Button.Visible = value; } }
        public eShortcut Shortcut { get; set; }
    }

    /// <summary>A number box; ResetText empties it, and Value is then 0.</summary>
    public class DoubleInput : NumericUpDown
    {
        public DoubleInput()
        {
            DecimalPlaces = 2;
            Minimum = decimal.MinValue;
            Maximum = decimal.MaxValue;
        }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public InputButtonSettings ButtonFreeText { get; } = new InputButtonSettings();
        public bool InputMouseWheelEnabled { get; set; }
        public bool ShowUpDown { get; set; }
        public new double Value
        {
            get { return Text.Trim() == "" ? 0 : (double)base.Value; }
            set { base.Value = (decimal)value; Text = base.Value.ToString("F" + DecimalPlaces); }
        }
        public double MinValue { get { return (double)Minimum; } set { Minimum = (decimal)value; } }
        public new double Increment { get { return (double)base.Increment; } set { base.Increment = (decimal)value; } }
        public override void ResetText()
        {
            base.Value = Math.Max(0, Minimum);
            Text = "";
        }
    }
}

namespace DevComponents.Editors.DateTimeAdv
{
    using DevComponents.DotNetBar;

    public enum eDateTimeSelectorVisibility { DateSelector, TimeSelector }

    /// <summary>The drop-down calendar's settings; kept, not drawn.</summary>
    public class MonthCalendarAdv
    {
        public DateTime[] AnnuallyMarkedDates { get; set; }
        public DateTime[] MarkedDates { get; set; }
        public DateTime[] MonthlyMarkedDates { get; set; }
        public DayOfWeek[] WeeklyMarkedDays { get; set; }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public ElementStyle CommandsBackgroundStyle { get; } = new ElementStyle();
        public ElementStyle NavigationBackgroundStyle { get; } = new ElementStyle();
        public Size CalendarDimensions { get; set; }
        public bool ClearButtonVisible { get; set; }
        public bool TodayButtonVisible { get; set; }
        public DateTime DisplayMonth { get; set; }
        public bool Visible { get; set; }
    }

    /// <summary>
    /// Edits a date or a time. It can hold no value: then Text is "" and Value is DateTime.MinValue.
    /// ResetValue empties it; setting a Value, or picking one from the drop-down that the drop-down
    /// button's shortcut opens, fills it; the keys change the parts of a filled input.
    /// </summary>
    public class DateTimeInput : DateTimePicker, ISupportInitialize
    {
        private bool empty = true;
        private DateTimePickerFormat format = DateTimePickerFormat.Short;
        private bool setting;
        private bool sentAlt;
        private ToolStripDropDown dropDown;

        public DateTimeInput()
        {
            Controls.Add(ButtonCustom.Button);
            ButtonCustom.Button.Click += (s, e) => { Focus(); ButtonCustomClick?.Invoke(this, e); };
            ShowEmpty();
        }

        public event EventHandler ButtonCustomClick;
        public InputButtonSettings ButtonCustom { get; } = new InputButtonSettings();
        public InputButtonSettings ButtonDropDown { get; } = new InputButtonSettings();
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public MonthCalendarAdv MonthCalendar { get; } = new MonthCalendarAdv();
        public eDateTimeSelectorVisibility DateTimeSelectorVisibility { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public bool InputMouseWheelEnabled { get; set; }
        public bool IsPopupCalendarOpen { get; set; }

        public new eDateTimePickerFormat Format
        {
            get { return format == DateTimePickerFormat.Time ? eDateTimePickerFormat.Time : format == DateTimePickerFormat.Long ? eDateTimePickerFormat.Long : eDateTimePickerFormat.Short; }
            set
            {
                format = value == eDateTimePickerFormat.Time ? DateTimePickerFormat.Time : value == eDateTimePickerFormat.Long ? DateTimePickerFormat.Long : DateTimePickerFormat.Short;
                ShowUpDown = format == DateTimePickerFormat.Time;
                if (!empty) base.Format = format;
            }
        }

        public new DateTime Value
        {
            get { return empty ? DateTime.MinValue : base.Value; }
            set
            {
                if (value < MinDate || value > MaxDate)
                {
                    ResetValue();
                    return;
                }
                bool changed = empty || base.Value != value;
                setting = true;
                empty = false;
                base.Format = format;
                base.Value = value;
                setting = false;
                if (changed) base.OnValueChanged(EventArgs.Empty);
            }
        }

        /// <summary>The value as shown, whether or not the control has been shown yet.</summary>
        public override string Text
        {
            get { return empty ? "" : format == DateTimePickerFormat.Time ? base.Value.ToLongTimeString() : base.Value.ToShortDateString(); }
            set { base.Text = value; }
        }

        public void ResetValue()
        {
            if (empty) return;
            ShowEmpty();
            base.OnValueChanged(EventArgs.Empty);
        }

        private void ShowEmpty()
        {
            empty = true;
            base.Format = DateTimePickerFormat.Custom;
            CustomFormat = " ";
        }

        protected override void OnValueChanged(EventArgs e)
        {
            if (setting) return;
            // A value picked by the user fills an empty input.
            if (empty)
            {
                empty = false;
                base.Format = format;
            }
            base.OnValueChanged(e);
        }

        /// <summary>
        /// The drop-down button's shortcut opens the drop-down. Mono's SendKeys gives Alt no key
        /// code, so the form's SendKeys("%{DOWN}") arrives as a key None, then a plain Down.
        /// </summary>
        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            bool altDown = keyData == (Keys.Alt | Keys.Down) || (sentAlt && keyData == Keys.Down);
            sentAlt = keyData == Keys.None;
            if (altDown && ButtonDropDown.Visible && ButtonDropDown.Shortcut == eShortcut.AltDown)
            {
                ShowDropDown();
                return true;
            }
            return base.ProcessCmdKey(ref msg, keyData);
        }

        /// <summary>
        /// Opens a calendar (DateSelector) or a list of times in quarter hours (TimeSelector) below
        /// the input; a date or time clicked there fills the input and keeps the other part of its value.
        /// </summary>
        private void ShowDropDown()
        {
            DateTime current = empty ? DateTime.Today : base.Value;
            // The last drop-down goes when the next opens: Mono's message loop still reads it after Closed.
            dropDown?.Dispose();
            dropDown = new ToolStripDropDown { Padding = Padding.Empty };
            Action<DateTime> pick = value => { Value = value; dropDown.Close(); Focus(); };
            Control selector;
            if (DateTimeSelectorVisibility == eDateTimeSelectorVisibility.TimeSelector)
            {
                var times = new ListBox { Font = Font, IntegralHeight = false };
                times.Size = new Size(Width, times.ItemHeight * 8);
                for (int minutes = 0; minutes < 24 * 60; minutes += 15)
                    times.Items.Add(DateTime.Today.AddMinutes(minutes).ToShortTimeString());
                times.SelectedIndex = (int)current.TimeOfDay.TotalMinutes / 15;
                times.Click += (s, e) => pick(current.Date.AddMinutes(times.SelectedIndex * 15));
                selector = times;
            }
            else
            {
                var calendar = new MonthCalendar { Font = Font, MaxSelectionCount = 1, SelectionStart = current.Date };
                calendar.DateSelected += (s, e) => pick(e.Start.Date + current.TimeOfDay);
                selector = calendar;
            }
            dropDown.Items.Add(new ToolStripControlHost(selector) { Padding = Padding.Empty, AutoSize = false, Size = selector.Size });
            dropDown.Show(this, 0, Height);
            selector.Focus();
        }

        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevComponents.DotNetBar.Controls
{
    using DevComponents.Editors;

    /// <summary>A TextBox with two optional buttons at its right edge and a watermark.</summary>
    public class TextBoxX : TextBox
    {
        public TextBoxX()
        {
            Controls.Add(ButtonCustom2.Button);
            Controls.Add(ButtonCustom.Button);
            ButtonCustom.Button.Click += (s, e) => ButtonCustomClick?.Invoke(this, e);
            ButtonCustom2.Button.Click += (s, e) => ButtonCustom2Click?.Invoke(this, e);
        }

        public event EventHandler ButtonCustomClick;
        public event EventHandler ButtonCustom2Click;
        public InputButtonSettings ButtonCustom { get; } = new InputButtonSettings();
        public InputButtonSettings ButtonCustom2 { get; } = new InputButtonSettings();
        public DevComponents.DotNetBar.ElementStyle Border { get; } = new DevComponents.DotNetBar.ElementStyle();
        public string WatermarkText { get; set; } = "";
        public Font WatermarkFont { get; set; }
        public ContentAlignment WatermarkImageAlignment { get; set; }
    }

    public class PageSliderPage : Panel { }

    /// <summary>Shows one of its pages at a time, filling the slider.</summary>
    public class PageSlider : Control
    {
        private PageSliderPage selected;

        public int AnimationTime { get; set; }

        public PageSliderPage SelectedPage
        {
            get { return selected; }
            set
            {
                selected = value;
                foreach (Control page in Controls)
                    page.Visible = page == value;
                PerformLayout();
            }
        }

        /// <summary>The index of the shown page; a value outside the pages throws.</summary>
        public int SelectedPageIndex
        {
            get { return selected == null ? -1 : Controls.GetChildIndex(selected); }
            set
            {
                if (value < 0 || value >= Controls.Count)
                    throw new ArgumentOutOfRangeException(nameof(value));
                SelectedPage = (PageSliderPage)Controls[value];
            }
        }

        protected override void OnControlAdded(ControlEventArgs e)
        {
            e.Control.Visible = e.Control == selected;
            base.OnControlAdded(e);
        }

        /// <summary>The shown page fills the slider, wherever the designer placed it.</summary>
        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            if (selected != null)
                selected.Bounds = ClientRectangle;
        }
    }
}
