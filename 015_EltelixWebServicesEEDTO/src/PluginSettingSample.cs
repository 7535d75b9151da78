/*
 * PluginSettingSample provides a single sample setting with revision 990 and a list holding a new
 * copy of that setting.
 */
using Newtonsoft.Json;

namespace Eltelix.WebServices.EE.DTO
{
    public class PluginSettingSample
    {
        public static PluginSetting Setting => new PluginSetting
        {
            RevisionID = 990
        };

        public static PluginSettingList PluginSettingList => new PluginSettingList
        {
            Items = new System.Collections.Generic.List<PluginSetting> { Setting }
        };
    }
}
