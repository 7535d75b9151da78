namespace Eltelix.WebServices.HelpPage.Models
{
    /// <summary>
    /// Title and introduction shown on the help index page.
    /// </summary>
    public class HelpPageInfoModel
    {
        public string Title { get; set; }
        public string Description { get; set; }
    }
}
