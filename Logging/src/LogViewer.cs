/*
 * Builds a page that shows the in-memory log as one label inside a vertical scroll view.
 */
using Xamarin.Forms;

namespace Logging
{
    public class LogViewer : ContentPage
    {
        public LogViewer()
        {
            var VwLog = new Label() { VerticalOptions = LayoutOptions.FillAndExpand, HorizontalOptions = LayoutOptions.FillAndExpand };
            // The log is read once here, so later entries need a new page.
            VwLog.Text = cLog.EntireLog();
           var Scroller = new ScrollView() { VerticalOptions = LayoutOptions.FillAndExpand};
            Scroller.Content = VwLog;
            Content = Scroller;
        }
    }
}
