/*
 * Options page that edits settings in the main window's shared option dictionary and saves each
 * change to the schedule database for the current user. The constructor fills the weekday list,
 * makes sure a StartDayOfWeek option exists, selects it, builds the color labels and hides the
 * picker. Clicking a color label records its option in ActiveColorFor and shows the picker. Any of
 * the three choices writes a color string into that option, saves it, rebuilds the labels and
 * hides the picker.
 */
using System;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Media.Animation;
using ReSource.Database;
using ReSource.Transports;
using PrintEstimatorScheduler.Data;
using System.Windows.Media.Imaging;

namespace PrintEstimatorScheduler
{
    /// <summary>
    /// Interaction logic for PESOptions.xaml
    /// </summary>
    public partial class PESOptions : Page
    {
        /// <summary>
        /// A status's color is stored under this prefix plus the status name, and the bare prefix
        /// alone holds the Project End color.
        /// </summary>
        public const string COLOROPTIONPREFIX = "Color|";

        #region Branding

        public ScheduleWrapper MainScreen
        {
            get;
            set;
        }

        #endregion

        #region Color Picking

        /// <summary>
        /// The pick handlers write into this option; HideColor sets it to null whenever the picker
        /// is hidden.
        /// </summary>
        protected ScheduleOption _ActiveColorFor;

        public ScheduleOption ActiveColorFor
        {
            get
            {
                return _ActiveColorFor;
            }
            set
            {
                _ActiveColorFor = value;
            }
        }

        #endregion

        #region shortcuts to data

        public SchedulerInput Input
        {
            get
            {
                return MainScreen.Input;
            }
        }

        public Dictionary<string, ScheduleOption> Options
        {
            get
            {
                return MainScreen.Options;
            }
        }

        public IDatabase ScheduleDB
        {
            get
            {
                return MainScreen.ScheduleDB;
            }
        }

        #endregion

        /// <summary>
        /// Stays false until Page_Loaded, so the weekday selection set in the constructor does not
        /// reach the calendar through SelectionChanged.
        /// </summary>
        protected bool Ready
        {
            get;
            set;
        }

        public PESOptions(ScheduleWrapper NewMainScreen)
        {
            InitializeComponent();

            MainScreen = NewMainScreen;

            VersionOutput.Content = "Version: " + GetType().Assembly.GetName().Version.ToString();

            foreach (DayOfWeek Day in Enum.GetValues(typeof(DayOfWeek)))
            {
                DayOfTheWeek.Items.Add(Day);
            }

            // A first run has no saved start day, so a Sunday option is created, saved and added
            // before the dictionary lookup below, which would otherwise throw
            // KeyNotFoundException.
            if (!Options.ContainsKey("StartDayOfWeek"))
            {
                ScheduleOption SetFirstDay = new ScheduleOption();
                SetFirstDay.OptionName = "StartDayOfWeek";
                SetFirstDay.OptionValue = DayOfWeek.Sunday.ToString();
                SetFirstDay.SaveChanges(ScheduleDB, Input.CurrentUser);
                Options.Add(SetFirstDay.OptionName, SetFirstDay);
            }

            //init drop down to the current color option saved in the database
            DayOfTheWeek.SelectedItem = Options["StartDayOfWeek"].ValueToDayOfWeek();

            InitColorList();

            HideColor();
        }

        private void Page_Loaded(object sender, RoutedEventArgs e)
        {
            Ready = true;
        }

        private void ColorLabel_MouseUp(object sender, MouseButtonEventArgs e)
        {
            // InitColorList puts each label's ScheduleOption in its Tag, so the click knows which
            // option to recolor.
            ActiveColorFor = (ScheduleOption)((Label)sender).Tag;

            ColorPicking.Visibility = System.Windows.Visibility.Visible;
        }

        private void DayOfTheWeek_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            if (!Ready)
            {
                return;
            }

            PESCalendar.Current.ChangeFirstDayOfWeek((DayOfWeek)DayOfTheWeek.SelectedItem);
        }

        private void ColorPicker_MouseUp(object sender, MouseButtonEventArgs e)
        {
            int MousePosX;
            int MousePosY;
            Point MousePoint = Mouse.GetPosition(ColorPicker);

            MousePosX = (int)MousePoint.X;
            MousePosY = (int)Mouse.GetPosition(ColorPicker).Y;

            // Clicks outside the image are ignored; the one-pixel crop starts at the click point,
            // so on a 100-wide picker X may run from 0 to 99.
            if (MousePosX < 0 ||
                MousePosY < 0 ||
                MousePosX > ColorPicker.Width - 1 ||
                MousePosY > ColorPicker.Height - 1)
            {
                return;
            }

            CroppedBitmap Pixel = new CroppedBitmap((ColorPicker.Source as BitmapSource), new Int32Rect(MousePosX, MousePosY, 1, 1));

            byte[] ColorBytes = new byte[4];

            // Copies the one pixel into four bytes (stride 4) read in blue, green, red order, so
            // indexes 2, 1 and 0 give red, green and blue, and alpha is dropped.
            Pixel.CopyPixels(ColorBytes, 4, 0);

            Color PickedColor = Color.FromRgb(ColorBytes[2], ColorBytes[1], ColorBytes[0]);

            ActiveColorFor.OptionValue = PickedColor.ToString();
            ActiveColorFor.SaveChanges(ScheduleDB, Input.CurrentUser);
            InitColorList();
            HideColor();
        }

        private void CancelColor_Click(object sender, RoutedEventArgs e)
        {
            HideColor();
        }

        private void ChooseWhite_MouseUp(object sender, MouseButtonEventArgs e)
        {
            ActiveColorFor.OptionValue = Colors.White.ToString();
            ActiveColorFor.SaveChanges(ScheduleDB, Input.CurrentUser);
            InitColorList();
            HideColor();
        }

        private void ChooseAColor_MouseUp(object sender, MouseButtonEventArgs e)
        {
            ActiveColorFor.OptionValue = ChooseAColor.Background.ToString();
            ActiveColorFor.SaveChanges(ScheduleDB, Input.CurrentUser);
            InitColorList();
            HideColor();
        }

        /// <summary>
        /// ScheduleWrapper.PopPage invokes this by reflection when the page leaves the stack; it
        /// only dims the options button again.
        /// </summary>
        public void Done()
        {
            MainScreen.FadeOutOptionButton();
        }

        /// <summary>
        /// Rebuilds the legend from scratch, and clearing first stops repeated calls after each
        /// pick from duplicating labels. Every status of the current calendar gets a label, with a
        /// white option created and saved where none exists, followed by one Project End label
        /// bound to the bare prefix.
        /// </summary>
        protected void InitColorList()
        {
            Label NewLabel = null;

            //clear the list and start over
            ColorList.Children.Clear();

            foreach (string Status in PESCalendar.Current.AvailableJobStatus.Keys)
            {
                if (!Options.ContainsKey(COLOROPTIONPREFIX + Status))
                {
                    ScheduleOption NewOption = new ScheduleOption();
                    NewOption.OptionName = COLOROPTIONPREFIX + Status;
                    NewOption.OptionValue = Colors.White.ToString();
                    Options.Add(NewOption.OptionName, NewOption);
                    Options[NewOption.OptionName].SaveChanges(ScheduleDB, Input.CurrentUser);
                }

                NewLabel = new Label();
                NewLabel.Content = Status;
                NewLabel.MouseUp += new MouseButtonEventHandler(ColorLabel_MouseUp);
                NewLabel.Tag = Options[COLOROPTIONPREFIX + Status];
                NewLabel.Background = Options[COLOROPTIONPREFIX + Status].ValueToBrush();
                NewLabel.Padding = new Thickness(3);

                ColorList.Children.Add(NewLabel);
            }

            if (!Options.ContainsKey(COLOROPTIONPREFIX))
            {
                ScheduleOption NewOption = new ScheduleOption();
                NewOption.OptionName = COLOROPTIONPREFIX;
                NewOption.OptionValue = Colors.White.ToString();
                Options.Add(NewOption.OptionName, NewOption);
                Options[NewOption.OptionName].SaveChanges(ScheduleDB, Input.CurrentUser);
            }

            NewLabel = new Label();
            NewLabel.Content = "Project End";
            NewLabel.MouseUp += new MouseButtonEventHandler(ColorLabel_MouseUp);
            NewLabel.Tag = Options[COLOROPTIONPREFIX];
            NewLabel.Background = Options[COLOROPTIONPREFIX].ValueToBrush();

            ColorList.Children.Add(NewLabel);
        }

        protected void HideColor()
        {
            ActiveColorFor = null;
            ColorPicking.Visibility = System.Windows.Visibility.Hidden;
        }
    }
}
