// Stand-in for the WPF Toolkit's DatePicker, which no package registry here serves: the toolkit's
// XML namespace http://schemas.microsoft.com/wpf/2008/toolkit is mapped onto this class, which is
// WPF's own DatePicker (SelectedDate, FirstDayOfWeek, SelectedDateChanged) and nothing more.
using System.Windows.Markup;

[assembly: XmlnsDefinition("http://schemas.microsoft.com/wpf/2008/toolkit", "WpfToolkit")]

namespace WpfToolkit
{
    public class DatePicker : System.Windows.Controls.DatePicker
    {
    }
}
