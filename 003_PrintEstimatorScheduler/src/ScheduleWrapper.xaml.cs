/*
 * Main window that hosts a stack of pages in ContentPane, with the calendar at the bottom and the
 * options page pushed over it. Input must be set first, because ScheduleDB builds its file path
 * from Input.DatabasePath; the constructor then loads the saved options into the shared Options
 * dictionary, pushes the calendar and restores the window's state, position and size. Pages leave
 * the stack through PopPage, which invokes their Done method by reflection, and navigated pages
 * get Active the same way. On closing, the window saves its position and size, copies the
 * calendar's result into Return and pops every page.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Media.Animation;
using System.Windows.Media.Imaging;
using System.Windows.Navigation;
using ReSource;
using ReSource.Database;
using ReSource.Transports;
using System.IO;
using System.Reflection;
using System.ComponentModel;
using PrintEstimatorScheduler.Data;

namespace PrintEstimatorScheduler
{
    /// <summary>
    /// Interaction logic for ScheduleWrapper.xaml
    /// </summary>
    public partial class ScheduleWrapper : Window
    {
        protected PESCalendar _CalendarPage;

        /// <summary>
        /// Reading this before the constructor assigns the calendar throws rather than returning
        /// null.
        /// </summary>
        public PESCalendar CalendarPage
        {
            get
            {
                if (_CalendarPage == null)
                {
                    throw new NullReferenceException("Calendar Page not defined");
                }
                return _CalendarPage;
            }
            protected set
            {
                _CalendarPage = value;
            }
        }

        protected PESOptions _OptionsPage;

        /// <summary>
        /// Created on first use and reused after that, so the reference comparisons against
        /// ContentPane.Content in the handlers below see the same instance.
        /// </summary>
        public PESOptions OptionsPage
        {
            get
            {
                if (_OptionsPage == null)
                {
                    _OptionsPage = new PESOptions(this);
                }
                return _OptionsPage;
            }
        }

        /// <summary>
        /// Each constructor run sets this, so it refers to the most recently created window.
        /// </summary>
        public static ScheduleWrapper Current
        {
            get;
            protected set;
        }

        #region Pages Handling

        /// <summary>
        /// The last element is the page on screen.
        /// </summary>
        protected List<Page> _Pages = new List<Page>();

        protected List<Page> Pages
        {
            get
            {
                return _Pages;
            }
        }

        /// <summary>
        /// A page already on the stack is moved to the top instead of being added twice; for
        /// [Calendar, Options], pushing Calendar gives [Options, Calendar].
        /// </summary>
        public void PushPage(Page NewPage)
        {
            if (Pages.Contains(NewPage))
            {
                Pages.Remove(NewPage);
            }
            Pages.Add(NewPage);
            ContentPane.Content = NewPage;
        }

        public void PopPage()
        {
            PopPage(true);
        }

        /// <summary>
        /// Invokes the top page's public Done method with no arguments, if it has one, and then
        /// removes the page. On an empty stack nothing is popped; for [Calendar, Options], one call
        /// runs Options.Done and shows Calendar when ShowPrevious is true.
        /// </summary>
        public void PopPage(bool ShowPrevious)
        {
            if (Pages.Count > 0)
            {
                Type CurrentType = Pages[Pages.Count - 1].GetType();
                MethodInfo DoneMethod = CurrentType.GetMethod("Done");
                if (DoneMethod != null)
                {
                    DoneMethod.Invoke(Pages[Pages.Count - 1], null);
                }
                Pages.RemoveAt(Pages.Count - 1);
            }

            if (ShowPrevious && Pages.Count > 0)
            {
                ContentPane.Content = Pages[Pages.Count - 1];
            }
        }

        /// <summary>
        /// Invokes a public Active method on the page with no arguments, if the page's type has
        /// one.
        /// </summary>
        protected void ActivatePage(Page NewPage)
        {
            Type CurrentType = NewPage.GetType();
            MethodInfo ActiveMethod = CurrentType.GetMethod("Active");
            if (ActiveMethod != null)
            {
                ActiveMethod.Invoke(NewPage, null);
            }
        }

        #endregion

        #region receives inputs from PE and returns outputs

        protected SchedulerInput _Input;

        public SchedulerInput Input
        {
            get
            {
                return _Input;
            }
            protected set
            {
                _Input = value;
            }
        }

        protected SchedulerOutput _Return;

        /// <summary>
        /// The setter turns null into a new SchedulerOutput, and the constructor fills the field
        /// directly, so Return is never null after construction.
        /// </summary>
        public SchedulerOutput Return
        {
            get
            {
                return _Return;
            }
            protected set
            {
                _Return = value ?? new SchedulerOutput();
            }
        }

        /// <summary>
        /// Keyed by OptionName; the options page reads and adds to this same dictionary through its
        /// MainScreen.
        /// </summary>
        protected Dictionary<string, ScheduleOption> _Options = new Dictionary<string, ScheduleOption>();

        public Dictionary<string, ScheduleOption> Options
        {
            get
            {
                return _Options;
            }
            set
            {
                _Options = value;
            }
        }

        protected IDatabase _JobSetup = null;

        /// <summary>
        /// While the field is null, each read asks the service registry again, then tries
        /// JobSetup.mdb and registers what it opens. When neither exists it returns null rather
        /// than throwing.
        /// </summary>
        public IDatabase JobSetup
        {
            get
            {
                if (_JobSetup == null)
                {
                    _JobSetup = DataServices.GetService("JobSetup");
                }
                // DatabasePath is joined to the file name with no separator, so it must end with
                // one for the file to be found.
                if (_JobSetup == null && Directory.Exists(Input.DatabasePath) && File.Exists(Input.DatabasePath + "JobSetup.mdb"))
                {
                    _JobSetup = new AccessDB(string.Format("Provider=Microsoft.Jet.OLEDB.4.0; Data Source={0}JobSetup.mdb", Input.DatabasePath));
                    DataServices.SetService("JobSetup", _JobSetup);
                }
                return _JobSetup;
            }
        }

        protected IDatabase _ScheduleDB = null;

        /// <summary>
        /// Same lookup as JobSetup, but only while still null; throws if the file is missing, so the
        /// launch reports which database it lacks.
        /// </summary>
        public IDatabase ScheduleDB
        {
            get
            {
                if (_ScheduleDB == null)
                {
                    _ScheduleDB = DataServices.GetService("Schedule");
                    if (_ScheduleDB == null && Directory.Exists(Input.DatabasePath) && File.Exists(Input.DatabasePath + "Schedule.mdb"))
                    {
                        _ScheduleDB = new AccessDB(string.Format("Provider=Microsoft.Jet.OLEDB.4.0; Data Source={0}Schedule.mdb", Input.DatabasePath));
                        // Registering the connection lets later lookups of the Schedule service
                        // share it.
                        DataServices.SetService("Schedule", _ScheduleDB);
                    }
                }
                if (_ScheduleDB == null)
                {
                    throw new FileNotFoundException("Schedule database not found", Input.DatabasePath + "Schedule.mdb");
                }
                return _ScheduleDB;
            }
        }

        #endregion

        #region branding

        private const string FRANCHISE_INI_FILE = "FranchiseSettings.ini";

        #endregion

        #region ADO Wrapper

        /// <summary>
        /// Exposes the enabled state of the window's Done button.
        /// </summary>
        public bool DoneIsEnabled
        {
            get
            {
                return Done.IsEnabled;
            }
            set
            {
                Done.IsEnabled = value;
            }
        }

        #endregion
        
        public ScheduleWrapper(SchedulerInput NewInput)
        {
            _Return = new SchedulerOutput();

            InitializeComponent();

            Current = this;

            // Must come before the first ScheduleDB read below, since that database's path comes
            // from Input.DatabasePath.
            Input = NewInput;

            //get all saved options
            ManagedSelect getOptions = new ManagedSelect("ScheduleOptions");
            // Existing options are cleared only when the select starts; if a name repeats, the
            // first row read is kept and later ones are dropped.
            if (ScheduleDB.SelectStart(getOptions))
            {
                SerializableDictionary<string, object> optionData = null;
                Options.Clear();
                ScheduleOption option = null;
                while ((optionData = ScheduleDB.SelectNext()) != null)
                {
                    option = new ScheduleOption(optionData);
                    if (!Options.ContainsKey(option.OptionName))
                        Options.Add(option.OptionName, option);
                }
            }

            // The calendar is created after the options are loaded and becomes the bottom page of
            // the stack.
            CalendarPage = new PESCalendar(this);
            PushPage(CalendarPage);

            //restore last form posistion
            double restoreValue = 0;
            // A saved Maximized state wins and the stored position and size are skipped. Otherwise
            // each value starts at -1, so a missing option fails its check and the XAML default
            // stays.
            if (Options.ContainsKey("WindowState") &&
                Options["WindowState"].OptionValue == "Maximized")
            {
                this.WindowState = System.Windows.WindowState.Maximized;
            }
            else if (WindowState != System.Windows.WindowState.Minimized)
            {
                //specifics of how WPF Windows sizing works
                //in order to maximize correctly (on launch no maximize code)
                //we must verity the previous state wasnt minimized
                restoreValue = -1;
                if (Options.ContainsKey("PESCalendarLeft"))
                {
                    // TryParse sets restoreValue to 0 when the text does not parse, so an
                    // unreadable stored Left moves the window to 0.
                    double.TryParse(Options["PESCalendarLeft"].OptionValue, out restoreValue);
                }
                if (restoreValue >= 0)
                {
                    this.Left = restoreValue;
                }
                restoreValue = -1;
                if (Options.ContainsKey("PESCalendarTop"))
                {
                    double.TryParse(Options["PESCalendarTop"].OptionValue, out restoreValue);
                }
                if (restoreValue >= 0)
                {
                    this.Top = restoreValue;
                }
                restoreValue = -1;
                if (Options.ContainsKey("PESCalendarWidth"))
                {
                    double.TryParse(Options["PESCalendarWidth"].OptionValue, out restoreValue);
                }
                // Values below the window minimum are ignored; if MinWidth were 400, a stored 300
                // would leave the default width.
                if (restoreValue >= MinWidth)
                {
                    this.Width = restoreValue;
                }
                restoreValue = -1;
                if (Options.ContainsKey("PESCalendarHeight"))
                {
                    double.TryParse(Options["PESCalendarHeight"].OptionValue, out restoreValue);
                }
                if (restoreValue >= MinHeight)
                {
                    this.Height = restoreValue;
                }
            }

            ReSourceLogo.ToolTip = "Version: " + GetType().Assembly.GetName().Version.ToString();

            //try patching branding
            try
            {
                // Relative paths here resolve against the current working directory, and any
                // exception is swallowed, leaving the default logo.
                if (File.Exists(FRANCHISE_INI_FILE))
                {
                    IniFile Franchise = new IniFile(FRANCHISE_INI_FILE);
                    string backLogoFile = Franchise.GetKeyValue("Settings", "BackLogo");
                    if (File.Exists(backLogoFile))
                    {
                        BitmapImage logo = new BitmapImage();
                        logo.BeginInit();
                        logo.UriSource = new Uri(Path.GetFullPath(backLogoFile), System.UriKind.Absolute);
                        // OnLoad reads the whole image during EndInit, so the logo file is not
                        // kept open afterwards.
                        logo.CacheOption = BitmapCacheOption.OnLoad;
                        logo.EndInit();
                        this.PartnerLogo.Source = logo;
                        PartnerLogo.Height = 57;
                        PartnerLogo.Width = 270;
                        PartnerLogo.Stretch = System.Windows.Media.Stretch.Fill;
                    }
                }
            }
            catch
            {
            }
        }

        #region event handlers

        private void OptionDisplay_MouseEnter(object sender, MouseEventArgs e)
        {
            if (ContentPane.Content != OptionsPage)
            {
                OptionDisplay.Opacity = 1;
            }
        }

        private void OptionDisplay_MouseLeave(object sender, MouseEventArgs e)
        {
            if (ContentPane.Content != OptionsPage)
            {
                FadeOutOptionButton();
            }
        }

        /// <summary>
        /// Toggles the options page; on closing it pops back to the calendar, then relays out its
        /// boxes and repopulates its status list.
        /// </summary>
        private void OptionDisplay_MouseUp(object sender, MouseButtonEventArgs e)
        {
            if (ContentPane.Content != OptionsPage)
            {
                PushPage(OptionsPage);
                OptionDisplay.Opacity = 1;
            }
            else
            {
                PopPage();
                FadeOutOptionButton();
                CalendarPage.LayoutBoxes();
                CalendarPage.PopulateStatusList();
            }
        }

        /// <summary>
        /// When the popped page was the last one the window closes; with only the calendar on the
        /// stack, one click closes it.
        /// </summary>
        private void Done_Click(object sender, RoutedEventArgs e)
        {
            PopPage();
            if (Pages.Count == 0)
            {
                Close();
            }
        }

        /// <summary>
        /// Skipped while minimized, so the stored values come from the last normal or maximized
        /// window. Each missing option is created in CalendarPage.Options; values are written with
        /// ToString and parsed back with double.TryParse at startup.
        /// </summary>
        private void SaveFormPositionAndSize()
        {
            if (WindowState != System.Windows.WindowState.Minimized)
            {
                ScheduleOption option = null;
                if (CalendarPage.Options.ContainsKey("PESCalendarLeft"))
                {
                    option = CalendarPage.Options["PESCalendarLeft"];
                }
                else
                {
                    option = new ScheduleOption();
                    option.OptionName = "PESCalendarLeft";
                    CalendarPage.Options.Add(option.OptionName, option);
                }
                option.OptionValue = Left.ToString();
                option.SaveChanges(PESCalendar.Current.ScheduleDB);
                if (CalendarPage.Options.ContainsKey("PESCalendarTop"))
                {
                    option = CalendarPage.Options["PESCalendarTop"];
                }
                else
                {
                    option = new ScheduleOption();
                    option.OptionName = "PESCalendarTop";
                    CalendarPage.Options.Add(option.OptionName, option);
                }
                option.OptionValue = Top.ToString();
                option.SaveChanges(PESCalendar.Current.ScheduleDB);
                if (CalendarPage.Options.ContainsKey("PESCalendarWidth"))
                {
                    option = CalendarPage.Options["PESCalendarWidth"];
                }
                else
                {
                    option = new ScheduleOption();
                    option.OptionName = "PESCalendarWidth";
                    CalendarPage.Options.Add(option.OptionName, option);
                }
                option.OptionValue = Width.ToString();
                option.SaveChanges(PESCalendar.Current.ScheduleDB);
                if (CalendarPage.Options.ContainsKey("PESCalendarHeight"))
                {
                    option = CalendarPage.Options["PESCalendarHeight"];
                }
                else
                {
                    option = new ScheduleOption();
                    option.OptionName = "PESCalendarHeight";
                    CalendarPage.Options.Add(option.OptionName, option);
                }
                option.OptionValue = Height.ToString();
                option.SaveChanges(PESCalendar.Current.ScheduleDB);
            }
        }

        /// <summary>
        /// Only Normal or Maximized is stored; the constructor compares this text with Maximized.
        /// </summary>
        private void Window_StateChanged(object sender, EventArgs e)
        {
            if (WindowState != System.Windows.WindowState.Minimized)
            {
                ScheduleOption option = null;
                if (CalendarPage.Options.ContainsKey("WindowState"))
                {
                    option = CalendarPage.Options["WindowState"];
                }
                else
                {
                    option = new ScheduleOption();
                    option.OptionName = "WindowState";
                    CalendarPage.Options.Add(option.OptionName, option);
                }
                option.OptionValue = WindowState.ToString();
                option.SaveChanges(PESCalendar.Current.ScheduleDB);
            }
        }

        /// <summary>
        /// Position and size are saved while CalendarPage still exists, then the calendar's result
        /// goes into Return.ProjectEndId. Each page is then popped without showing the one below,
        /// so every page still gets its Done call.
        /// </summary>
        private void Window_Closing(object sender, CancelEventArgs e)
        {
            SaveFormPositionAndSize();
            Return.ProjectEndId = CalendarPage.Return;
            while (Pages.Count > 0)
            {
                PopPage(false);
            }
        }

        private void ContentPane_Navigated(object sender, NavigationEventArgs e)
        {
            // After ContentPane navigates, the new content gets its Active call.
            ActivatePage((Page)ContentPane.Content);
        }

        #endregion

        #region additional methods

        /// <summary>
        /// Half opacity marks the options button as idle; hovering over it or opening the options
        /// page sets it back to 1.
        /// </summary>
        public void FadeOutOptionButton()
        {
            OptionDisplay.Opacity = 0.5;
        }

        #endregion
    }
}
