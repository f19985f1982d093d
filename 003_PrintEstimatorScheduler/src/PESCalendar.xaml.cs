/*
 * Shows a week or month calendar of schedule records for one task, plus a list of that task's job
 * statuses that can be dragged onto days. PullExistingJobs loads rows from the schedule database
 * into ScheduleItems. LayoutBoxes rebuilds one list box per visible day, keyed by date in
 * DateBoxes, and places the loaded items into them. PopulateStatusList builds the status list from
 * the active job statuses and the loaded items. Drops, Delete presses and option changes save a
 * record and then rerun these steps in that order, because layout and the status list both read
 * ScheduleItems. Options, input and databases all come from the owning wrapper.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Input;
using System.Windows.Media;
using PrintEstimatorScheduler.Data;
using ReSource;
using ReSource.Database;

namespace PrintEstimatorScheduler {
  /// <summary>
  /// Interaction logic for PESCalendar.xaml
  /// </summary>
  public partial class PESCalendar: Page {
    #region Public Properties
    /// <summary>
    /// Falls back to Sunday when no start-day option is stored.
    /// </summary>
    public DayOfWeek StartDay {
      get {
        DayOfWeek retVal = DayOfWeek.Sunday;
        if( Options.ContainsKey("StartDayOfWeek") ) {
          retVal = Options["StartDayOfWeek"].ValueToDayOfWeek();
        }
        return retVal;
      }
    }

    /// <summary>
    /// Return a Scheduled Item string to the outside world.
    /// </summary>
    public int Return {
      // Gives the Id of the first loaded record for the input task with a blank status, which the
      // notes panel labels "Project End"; it is 0 when there is none.
      get {
        int retVal = 0;
        foreach( Schedule item in ScheduleItems ) {
          if( item.TaskIndex == Input.TaskIndex && item.Status == "" ) {
            retVal = item.Id;
            break;
          }
        }
        return retVal;
      }
    }
    #endregion

    #region Protected Fields
    /// <summary>
    /// The list box the current drag started from; the drag-enter and drop handlers use it to
    /// refuse a drop back onto the same box.
    /// </summary>
    protected ListBox _Source = null;
    protected Dictionary<string, JobStatus> _AvailableJobStatus = new Dictionary<string, JobStatus>();
    protected List<Schedule> _ScheduleItems = new List<Schedule>();
    /// <summary>
    /// Keyed by status name, with the blank key holding the project-end entry.
    /// </summary>
    protected Dictionary<string, Schedule> _StatusItems = new Dictionary<string, Schedule>();
    /// <summary>
    /// Maps each visible day's date to its list box; LayoutBoxes clears and refills it.
    /// </summary>
    protected Dictionary<DateTime, ListBox> _DateBoxes = new Dictionary<DateTime, ListBox>();
    #endregion

    #region Public Properties from ScheduleWrapper
    public ScheduleWrapper MainScreen {
      get;
      set;
    }

    public Dictionary<string, JobStatus> AvailableJobStatus {
      get {
        return _AvailableJobStatus;
      }
      protected set {
        _AvailableJobStatus = value == null ? new Dictionary<string, JobStatus>() : value;
      }
    }

    protected List<Schedule> ScheduleItems {
      get {
        return _ScheduleItems;
      }
      set {
        _ScheduleItems = value == null ? new List<Schedule>() : value;
      }
    }

    protected Dictionary<string, Schedule> StatusItems {
      get {
        return _StatusItems;
      }
      set {
        _StatusItems = value;
      }
    }

    protected Dictionary<DateTime, ListBox> DateBoxes {
      get {
        return _DateBoxes;
      }
      set {
        _DateBoxes = value == null ? new Dictionary<DateTime, ListBox>() : value;
      }
    }

    /// <summary>
    /// Options, Input and the databases are read through MainScreen, so it must be assigned before
    /// any of them is used.
    /// </summary>
    public Dictionary<string, ScheduleOption> Options {
      get {
        return MainScreen.Options;
      }
    }

    public SchedulerInput Input {
      get {
        return MainScreen.Input;
      }
    }

    public IDatabase JobSetup {
      get {
        return MainScreen.JobSetup;
      }
    }
    public IDatabase ScheduleDB {
      get {
        return MainScreen.ScheduleDB;
      }
    }
    #endregion

    protected bool Ready { get; set; }

    public static PESCalendar Current { get; protected set; }

    public PESCalendar(ScheduleWrapper NewMainScreen) {
      InitializeComponent();
      PESCalendar.Current = this;
      // This assignment has to come before Input is read on the next lines.
      this.MainScreen = NewMainScreen;
      this.FocusDate.SelectedDate = DateTime.Today;
      JobName.Content = this.Input.TaskIndex.ToString() + ": " + Input.HumanText;
      if( this.StartDay != DayOfWeek.Sunday ) {
        this.FocusDate.FirstDayOfWeek = this.StartDay;
      }
      if( Options.ContainsKey( "ShowExtra" ) && Options["ShowExtra"].OptionValue == "True" ) {
        this.ShowExtra.IsChecked = true;
      }

      #region Get Existing Jobs
      // Loads the records before the status list is built, because PopulateStatusList reads
      // ScheduleItems.
      this.PullExistingJobs();
      #endregion

      #region Get Job Status List
      SerializableDictionary<string, object> Row = null;
      ManagedSelect Work = new ManagedSelect( "JobStatus" );
      Work.What = "Name, ScreenOrder";
      Work.Where = "Active=1";
      Work.Order = "ScreenOrder, Name";
      if( JobSetup.SelectStart( Work ) ) {
        JobStatus next = null;
        while( ( Row = JobSetup.SelectNext() ) != null ) {
          next = new JobStatus(Row);
          // When names repeat, the first row is kept, and the query orders rows by ScreenOrder.
          if( !AvailableJobStatus.ContainsKey( next.Name ) ) {
            AvailableJobStatus.Add( next.Name, next );
          }
        }
      }
      #endregion

      this.PopulateStatusList();
    }

    private void Window_Loaded( object sender, RoutedEventArgs e ) {
      // Ready stays false until the page loads, so Active does nothing before the first layout.
      this.Ready = true;
      LayoutBoxes();
    }

    private void Rows_SelectionChanged( object sender, SelectionChangedEventArgs e ) {
      // Selection events can fire while the page is still being set up; Window_Loaded does the
      // first load and layout instead.
      if( !this.IsLoaded ) { return; }
      PullExistingJobs();
      LayoutBoxes();
    }

    /// <summary>
    /// A drag starts when the mouse moves with the left button held over a list item; the item's
    /// Schedule is carried under the "ScheduleFormat" key.
    /// </summary>
    private void LB_MouseMove( object sender, System.Windows.Input.MouseEventArgs e ) {
      Point curP = e.GetPosition( null );
      if( e.LeftButton == System.Windows.Input.MouseButtonState.Pressed ) {
        ListBoxItem lbi = FindAncestor<ListBoxItem>( (DependencyObject)e.OriginalSource );
        if( lbi != null ) {
          _Source = FindAncestor<ListBox>( (DependencyObject)e.OriginalSource );
          Schedule Item = lbi.Content as Schedule;
          if( Item != null ) {
            System.Windows.DataObject dragData = new System.Windows.DataObject( "ScheduleFormat", Item );
            DragDrop.DoDragDrop( lbi, dragData, DragDropEffects.Move );
          }
        }
      }
    }

    private void LB_DragEnter( object sender, DragEventArgs e ) {
      // Foreign data and the source box itself get no drop effect.
      if( !e.Data.GetDataPresent( "ScheduleFormat" ) || sender == _Source ) {
        e.Effects = DragDropEffects.None;
      }
    }

    private void LB_Drop( object sender, DragEventArgs e ) {
      ListBox target = sender as ListBox;
      if( e.Data.GetDataPresent( "ScheduleFormat" ) && _Source != target ) {
        Schedule Item = e.Data.GetData( "ScheduleFormat" ) as Schedule;
        // A drop on a day box sets the start date to that box's date from its Tag. A drop on the
        // status list resets it to MinValue, which unschedules the item. Either way the item is
        // saved and all three views are reloaded.
        if( target != StatusList ) {
          Item.StartDate = (DateTime)target.Tag;
          ManageNotes( Item );
        } else {
          Item.StartDate = DateTime.MinValue;
          ManageNotes( null );
        }
        Item.SaveChanges( ScheduleDB );
        PullExistingJobs();
        LayoutBoxes();
        PopulateStatusList(); 
      }
    }

    private void FocusDate_SelectedDateChanged( object sender, SelectionChangedEventArgs e ) {
      if( !this.IsLoaded ) { return; }
      this.PullExistingJobs();
      LayoutBoxes();
    }

    private void LB_SelectionChanged( object sender, SelectionChangedEventArgs e ) {
      // Entries are added as ListBoxItem wrappers, so the Schedule is read from the wrapper's
      // Content.
      if( e.AddedItems.Count > 0 ) {
        ManageNotes( (Schedule)( (ListBoxItem)e.AddedItems[0] ).Content );
      }
    }

    private void LB_LostFocus( object sender, RoutedEventArgs e ) {
      // Clearing the selection on focus loss means a later click on the same item raises
      // SelectionChanged again and reloads the notes.
      if( e.Source.GetType() == typeof( ListBox ) ) {
        ( (ListBox)e.Source ).SelectedIndex = -1;
      } else if( e.Source.GetType() == typeof( ListBoxItem ) ) {
        ( (ListBox)( (ListBoxItem)e.Source ).Parent ).SelectedIndex = -1;
      }
    }

    private void LB_KeyUp( object sender, KeyEventArgs e ) {
      ListBox LB;
      if( e.Source.GetType() == typeof( ListBox ) ) {
        LB = (ListBox)e.Source;
      } else if( e.Source.GetType() == typeof( ListBoxItem ) ) {
        LB = (ListBox)( (ListBoxItem)e.Source ).Parent;
      } else {
        return;
      }

      // Delete unschedules the selected item, the same way a drop onto the status list does.
      if( LB.SelectedItem != null && e.Key == Key.Delete ) {
        Schedule Item = (Schedule)( (ListBoxItem)LB.SelectedItem ).Content;
        Item.StartDate = DateTime.MinValue;
        Item.SaveChanges( ScheduleDB );
        PullExistingJobs();
        LayoutBoxes();
        PopulateStatusList();    
      }
    }

    private void Notes_TextChanged( object sender, TextChangedEventArgs e ) {
      // ManageNotes disables the box while it sets the text, so text it loads itself is not
      // written back into a Schedule.
      if( Notes.IsEnabled ) {
        ( (Schedule)Notes.Tag ).Notes = Notes.Text;
        this.CharCountUpdate();
      }
    }

    /// <summary>
    /// Notes are saved when the box loses focus, not on every keystroke.
    /// </summary>
    private void Notes_LostFocus( object sender, RoutedEventArgs e ) {
      if( Notes.Tag != null ) {
        ( (Schedule)Notes.Tag ).SaveChanges( ScheduleDB );
      }
    }

    private void StatusList_MouseDoubleClick( object sender, MouseButtonEventArgs e ) {
      Schedule Item = null;
      if( e.Source.GetType() == typeof( ListBox ) ) {
        Item = ( (ListBoxItem)( (ListBox)e.Source ).SelectedItem )?.Content as Schedule;
      } else if( e.Source.GetType() == typeof( ListBoxItem ) ) {
        Item = ( (ListBoxItem)e.Source ).Content as Schedule;
      }
      // Double-clicking a scheduled entry moves the calendar to its date; the date-change handler
      // then reloads and redraws.
      if( Item != null && Item.StartDate > DateTime.MinValue ) {
        this.FocusDate.SelectedDate = Item.StartDate;
      }
    }

    private void ShowExtra_Checked( object sender, RoutedEventArgs e ) {
      if( !this.IsLoaded ) { return; }
      // The option is created on first use and saved, then the records are reloaded, since this
      // flag changes the query.
      ScheduleOption Option = null;
      if( Options.ContainsKey( "ShowExtra" ) ) {
        Option = Options["ShowExtra"];
      } else {
        Option = new ScheduleOption();
        Option.OptionName = "ShowExtra";
        Options.Add( Option.OptionName, Option );
      }
      Option.OptionValue = this.ShowExtra.IsChecked.Value.ToString();
      Option.SaveChanges( ScheduleDB );
      PullExistingJobs();
      LayoutBoxes();
    }

    private void Page_SizeChanged( object sender, SizeChangedEventArgs e ) {
    }

    #region Protected Methods
    /// <summary>
    /// Null or unscheduled elements show a disabled prompt; otherwise the box is bound to the
    /// element through Tag, and the label shows the task index with the status or "Project End".
    /// </summary>
    protected void ManageNotes( Schedule Element ) {
      if( Element == null || Element.StartDate == DateTime.MinValue ) {
        Notes.IsEnabled = false;
        Notes.Text = "Type notes here for scheduled items.";
        Notes.FontWeight = FontWeights.Bold;
        Notes.Tag = null;
        NotesForStatus.Text = "";
        CharCount.Content = "250 Left";
      } else {
        Notes.IsEnabled = false;
        Notes.Text = Element.Notes;
        Notes.FontWeight = FontWeights.Normal;
        Notes.Tag = Element;
        if( Element.Status.Length > 0 ) {
          NotesForStatus.Text = Element.TaskIndex + " " + Element.Status;
        } else {
          NotesForStatus.Text = Element.TaskIndex + " Project End";
        }
        this.CharCountUpdate();
        Notes.IsEnabled = true;
      }
    }
    protected void CharCountUpdate() {
      // With the Notes box's MaxLength of 250, a 40-character note shows "210 Left".
      CharCount.Content = ( Notes.MaxLength - Notes.Text.Length ).ToString() + " Left";
    }

    /// <summary>
    /// In week view (row choice 0) this steps back from the focused date to the start day; in month
    /// view it starts from the first of the month. For example, with a Monday start and a Wednesday
    /// focus, it steps back two days to Monday.
    /// </summary>
    protected DateTime CalculateDateRangeStart() {
      DateTime Day = FocusDate.SelectedDate != null ? FocusDate.SelectedDate.Value.Date : DateTime.Today;
      if( NumRows.SelectedIndex != 0 ) {
        Day = new DateTime( Day.Year, Day.Month, 1 );
      }
      while( Day.DayOfWeek != this.StartDay ) { Day = Day.AddDays( -1 ); }
      return Day;
    }
    /// <summary>
    /// The last weekday is the one before the start day: a Sunday start gives Saturday, and a
    /// Monday start gives Sunday. In month view the search begins at the month's last day and moves
    /// forward to that weekday.
    /// </summary>
    protected DateTime CalculateDateRangeStop() {
      DayOfWeek lastDayOfWeek = DayOfWeek.Saturday;
      if( this.StartDay > 0 ) {
	      lastDayOfWeek = (DayOfWeek)(((int)this.StartDay) - 1);
      }

      DateTime Day = FocusDate.SelectedDate != null ? FocusDate.SelectedDate.Value.Date : DateTime.Today;
      if( NumRows.SelectedIndex != 0 ) {
        Day = new DateTime( Day.Year, Day.Month, 1 ).AddMonths( 1 ).AddDays(-1);
      }
      while( Day.DayOfWeek != lastDayOfWeek ) { Day = Day.AddDays( 1 ); }
      return Day;
    }

    public void LayoutBoxes() {
      if( !this.IsLoaded ) { return; }
      DateBoxes.Clear();
      Deposit.Children.Clear();
      const int DAYS_IN_A_WEEK = 7;
      // Week view uses one row; month view uses the count from WeeksInMonth.
      int WEEKS_IN_MONTH = NumRows.SelectedIndex == 0 ? 1 : 6;
      Grid DayBox;
      Label DayLabel;
      ListBox ListBoxInDay;
      DateTime Start = CalculateDateRangeStart(); 
      if( WEEKS_IN_MONTH == 6 ) {
        WEEKS_IN_MONTH = WeeksInMonth( FocusDate.SelectedDate != null ? FocusDate.SelectedDate.Value : DateTime.Today );
      }

      Deposit.RowDefinitions.Clear();
      RowDefinition Row = null;
      for( int row = 0; row < WEEKS_IN_MONTH; row++ ) {
        Row = new RowDefinition();
        Row.Height = new System.Windows.GridLength( 1, GridUnitType.Star );
        Deposit.RowDefinitions.Add( Row );
      }

      for( int row = 0; row < WEEKS_IN_MONTH; row++ ) {
        for( int col = 0; col < DAYS_IN_A_WEEK; col++ ) {
          DayBox = ItemGrid();
          // A cleared date picker marks no day.
          if( Start.Date == FocusDate.SelectedDate ) {
            DayBox.Background = Brushes.Yellow;
          }
          DayLabel = new Label();
          DayLabel.Content = Start.ToString( "ddd, dd" );
          DayLabel.FontWeight = FontWeights.Bold;
          DayLabel.FontSize = 9;
          DayLabel.Background = System.Windows.Media.Brushes.Gray;
          DayLabel.Margin = new System.Windows.Thickness( 0.5, 0.5, 0, 0 );
          DayBox.Children.Add( DayLabel );
          Grid.SetRow( DayLabel, 0 );

          ListBoxInDay = new ListBox();
          ListBoxInDay.Height = double.NaN;
          ListBoxInDay.VerticalAlignment = System.Windows.VerticalAlignment.Stretch;
          ListBoxInDay.Width = double.NaN;
          ListBoxInDay.HorizontalAlignment = System.Windows.HorizontalAlignment.Stretch;
          ListBoxInDay.Background = System.Windows.Media.Brushes.White;
          ListBoxInDay.MinHeight = 20;
          ListBoxInDay.MinWidth = 20;
          ListBoxInDay.Margin = new System.Windows.Thickness( 1 );
          ListBoxInDay.AllowDrop = true;
          ListBoxInDay.DragEnter += new DragEventHandler( LB_DragEnter );
          ListBoxInDay.Drop += new DragEventHandler( LB_Drop );
          ListBoxInDay.MouseMove += new System.Windows.Input.MouseEventHandler( LB_MouseMove );
          ListBoxInDay.SelectionChanged += new SelectionChangedEventHandler( LB_SelectionChanged );
          ListBoxInDay.LostFocus += new RoutedEventHandler( LB_LostFocus );
          ListBoxInDay.KeyUp += new KeyEventHandler( LB_KeyUp );
          // Each box's Tag holds its date, and LB_Drop reads it back as the new start date.
          ListBoxInDay.Tag = Start;

          DayBox.Children.Add( ListBoxInDay );
          Grid.SetRow( ListBoxInDay, 1 );

          Deposit.Children.Add( DayBox );
          Grid.SetRow( DayBox, row );
          Grid.SetColumn( DayBox, col );

          // These keys are midnight dates, so an item is placed only when its StartDate matches
          // one of them exactly.
          DateBoxes.Add( Start, ListBoxInDay );

          Start = Start.AddDays( 1 );
        }
      }
      // Items pass through SortScheduledItems first, so each day's list follows that comparer's
      // order.
      SortedList<Schedule, bool> SortedScheduleItems = new SortedList<Schedule, bool>( new SortScheduledItems() );
      foreach( Schedule item in ScheduleItems ) {
        SortedScheduleItems.Add( item, true );
      }
      {
        ListBoxItem lbi = null;
        foreach( Schedule item in SortedScheduleItems.Keys ) {
          if( DateBoxes.ContainsKey( item.StartDate ) ) {
            lbi = new ListBoxItem();
            lbi.Content = item;
            lbi.Tag = item.ScreenOrder;
            lbi.ToolTip = item.TaskIndex.ToString() + ": " + item.HumanText;
            // A color option named with the prefix plus the item's status sets the entry's
            // background.
            if( Options.ContainsKey( PESOptions.COLOROPTIONPREFIX + item.Status ) ) {
              lbi.Background = Options[PESOptions.COLOROPTIONPREFIX + item.Status].ValueToBrush();
            }
            DateBoxes[item.StartDate].Items.Add( lbi );
          }
        }
      }
    }
    /// <summary>
    /// Always loads the input task's records. With ShowExtra checked, it also loads "Job2"-origin
    /// records whose start date falls in the visible range. The range comes from the current picker
    /// and row choice, so it must be recomputed after either one changes.
    /// </summary>
    protected void PullExistingJobs() {
      Schedule SI = null;
      ManagedSelect Work = new ManagedSelect( "Schedules" );
      Work.Where = "TaskIndex = @TaskIndex";
      Work["TaskIndex"] = Input.TaskIndex;
      if( ShowExtra.IsChecked != null ) {
        if( ShowExtra.IsChecked.Value == true ) {
          Work.Where += string.Format( " OR (TaskOrigin = @TaskOrigin AND StartDate >= #{0} 00:00:00# AND StartDate <= #{1} 23:59:59#)", this.CalculateDateRangeStart().ToString( "yyyy-MM-dd" ), this.CalculateDateRangeStop().ToString( "yyyy-MM-dd" ) );
          Work["TaskOrigin"] = "Job2";
        }
      }
      this.ScheduleItems.Clear();
      if( ScheduleDB.SelectStart( Work ) ) {
        SerializableDictionary<string, object> Row = null;
        while( ( Row = ScheduleDB.SelectNext() ) != null ) {
          SI = new Schedule( Row );
          // Rows that Contains reports as already loaded are skipped.
          if( !ScheduleItems.Contains( SI ) ) {
            ScheduleItems.Add( SI );
            if( AvailableJobStatus.ContainsKey( SI.Status ) ) {
              SI.ScreenOrder = AvailableJobStatus[SI.Status].ScreenOrder;
            } else if( SI.Status == "" ) {
              // A blank status gets 999 so that project-end items sort after the named statuses.
              SI.ScreenOrder = 999;
            }
          }
        }
      }
    }
    /// <summary>
    /// Builds one entry per active status plus a blank-status entry. Each entry is the task's
    /// loaded record if one exists, or otherwise a new Schedule filled from Input. That new record
    /// is only saved after it is dropped on a day.
    /// </summary>
    public void PopulateStatusList() {
      Dictionary<string, Schedule> TempItems = new Dictionary<string, Schedule>();
      // iterate list of jobs and new drop additions from other jobs
      foreach( Schedule item in ScheduleItems ) {
        // Only the first record seen for each status is kept.
        if( item.TaskIndex == Input.TaskIndex && !TempItems.ContainsKey( item.Status ) ) {
          TempItems.Add( item.Status, item );
        }
      }

      this.StatusItems.Clear();
      Schedule Temp = null;
      foreach (JobStatus item in AvailableJobStatus.Values) {
        if( TempItems.ContainsKey( item.Name ) ) {
          TempItems[item.Name].ScreenOrder = item.ScreenOrder;
          StatusItems.Add( item.Name, TempItems[item.Name] );
        } else {
          Temp = new Schedule();
          Temp.Status = item.Name;
          Temp.ScreenOrder = item.ScreenOrder;
          Temp.TaskOrigin = Input.TaskOrigin;
          Temp.TaskIndex = Input.TaskIndex;
          Temp.HumanText = Input.HumanText;
          Temp.CustomerId = Input.CustomerId;
          StatusItems.Add( Temp.Status, Temp );
        }
      }
      if( TempItems.ContainsKey( "" ) ) {
        TempItems[""].ScreenOrder = 999;
        StatusItems.Add( "", TempItems[""] );
      } else {
        Temp = new Schedule();
        Temp.Status = "";
        Temp.ScreenOrder = 999;
        Temp.TaskOrigin = Input.TaskOrigin;
        Temp.TaskIndex = Input.TaskIndex;
        Temp.HumanText = Input.HumanText;
        Temp.CustomerId = Input.CustomerId;
        StatusItems.Add( Temp.Status, Temp );
      }

      this.StatusList.Items.Clear();
      ListBoxItem Row = null;
      foreach( Schedule item in StatusItems.Values ) {
        if( item.TaskIndex == Input.TaskIndex ) {
          Row = new ListBoxItem();
          Row.Content = item;
          if( Options.ContainsKey( PESOptions.COLOROPTIONPREFIX + item.Status ) ) {
            Row.Background = Options[PESOptions.COLOROPTIONPREFIX + item.Status].ValueToBrush();
          }
          this.StatusList.Items.Add( Row );
        }
      }
    }

    /// <summary>
    /// The day count is the month's length plus the number of days the first day is offset from the
    /// start day. For example, a 31-day month starting on a Wednesday with a Sunday start gives 31
    /// + 3 = 34, and ceil(34/7) = 5 rows. A 30-day month starting on a Saturday gives 30 + 6 = 36,
    /// which is 6 rows.
    /// </summary>
    protected int WeeksInMonth( DateTime Date ) {
      int Days;
      DateTime start = new DateTime( Date.Year, Date.Month, 1 );
      DateTime next = start.AddMonths( 1 );
      DateTime latest = next.AddDays( -1 );

      Days = latest.Day;
      DayOfWeek FirstWeekday = new DateTime( Date.Year, Date.Month, 1 ).DayOfWeek;
      Days += ( (int)FirstWeekday - (int)this.StartDay + 7 ) % 7;
      return (int)Math.Ceiling( ( Days ) / 7d );
    }
    /// <summary>
    /// Row 0 sizes itself to the day label, and row 1 takes the remaining height for the list box.
    /// </summary>
    protected Grid ItemGrid() {
      Grid Retval = new Grid();
      Retval.Background = Brushes.White;
      Retval.Margin = new System.Windows.Thickness( 1.5 );
      for( int index = 0; index < 2; index++ ) {
        Retval.RowDefinitions.Add( new RowDefinition() );
        if( index == 1 ) {
          Retval.RowDefinitions[index].Height = new System.Windows.GridLength( 1, System.Windows.GridUnitType.Star );
        } else {
          Retval.RowDefinitions[index].Height = new System.Windows.GridLength( 1, System.Windows.GridUnitType.Auto );
        }
      }
      return Retval;
    }

    /// <summary>
    /// Checks the starting element itself before walking up the visual tree; returns null when no
    /// ancestor is of type T.
    /// </summary>
    private static T FindAncestor<T>( DependencyObject current )
      where T: DependencyObject {
      do {
        if( current is T ) {
          return (T)current;
        }
        current = VisualTreeHelper.GetParent( current );
      }
      while( current != null );
      return null;
    }
    #endregion

    /// <summary>
    /// Reloads the records, lays out the days again and rebuilds the status list, in the order the
    /// data needs.
    /// </summary>
    public void Active() {
      if( !Ready ) { return; }
      this.PullExistingJobs();
      LayoutBoxes();
      this.PopulateStatusList();
    }
    /// <summary>
    /// Expects a "StartDayOfWeek" option to be present already; it saves the option with the
    /// current user and updates the picker's first day.
    /// </summary>
    public void ChangeFirstDayOfWeek( DayOfWeek NewFirstDay ) {
      this.Options["StartDayOfWeek"].OptionValue = NewFirstDay.ToString();
      this.Options["StartDayOfWeek"].SaveChanges( this.ScheduleDB, this.Input.CurrentUser );
      this.FocusDate.FirstDayOfWeek = NewFirstDay;
    }
  }
}
