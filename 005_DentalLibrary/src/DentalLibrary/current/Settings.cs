/*
 * Saves and reads comma-separated column numbers in config.xml for order search results and order
 * export. The setters hand any failure to CurrentException.throwCurrentException. The getters read
 * the stored value and then check each number against the last index of OrderColumns.columnAll.
 * They fall back to "1,2,3" when a number is too large or cannot be parsed, showing a message box
 * in the parse case.
 */
using System;
using DentalLibrary.currentException;
using DentalLibrary.order;

namespace DentalLibrary.current
{
    public class Settings
    {
        public Settings()
        {
        }
        //把显示在搜索结果里列的编号(以,分隔例如：1,2,3...)保存到配置文件
        public static void setOrderSearchSettings(string visableColumns)
        {
            try
            {
                // Each call opens config.xml through a new ConfigXml, so nothing is cached between
                // calls.
                ConfigXml cx = new ConfigXml("config.xml");

                cx.saveXmlElement("OrderSearch", "visableColumns", visableColumns);
            }
            catch (Exception e)
            {
                CurrentException.throwCurrentException(e);
            }
        }

        //把导出时要包含的列的编号(以,分隔例如：1,2,3...)保存到配置文件
        public static void setOrderExportSettings(string visableColumns)
        {
            try
            {
                ConfigXml cx = new ConfigXml("config.xml");

                cx.saveXmlElement("OrderExport", "visableColumns", visableColumns);
            }
            catch (Exception e)
            {
                CurrentException.throwCurrentException(e);
            }
        }

        //取得该库中配置文件里搜索结果要显示哪些列
        public static string getOrderSearchSettings()
        {
            string visableColumns = "";

            try
            {
                ConfigXml cx = new ConfigXml("config.xml");
                visableColumns = cx.getXmlElement("OrderSearch", "visableColumns");
            }
            catch(Exception e)
            {
                // The default is set before the failure is reported. If the report call returns,
                // validation sees "1,2,3" instead of an empty string, which would fail int.Parse
                // and show the message box.
                visableColumns = "1,2,3";
                CurrentException.throwsFileNotFoundException("找不到配置文件！", e);
            }

            try
            {
                string[] arrColumn = visableColumns.Split(',');
                // For example, if columnAll has 10 entries, max is 9, so "1,12" is replaced by
                // "1,2,3".
                int max = OrderColumns.columnAll.Length - 1;

                for (int i = 0; i < arrColumn.Length; i++)
                {
                    // The loop keeps going after a reset because it still walks the old entries,
                    // so a later bad entry such as in "12,a" still reaches the catch.
                    if (int.Parse(arrColumn[i]) > max)
                    {
                        visableColumns = "1,2,3";
                    }
                }
            }
            catch (Exception)
            {
                // Reached when an entry cannot be parsed, for example "1,a".
                System.Windows.Forms.MessageBox.Show("设置错误，将使用默认设置！");
                visableColumns = "1,2,3";
            }

            return visableColumns;
        }

        //取得该库中配置文件里导出时要包含哪些列
        public static string getOrderExportSettings()
        {
            string visableColumns = "";

            try
            {
                ConfigXml cx = new ConfigXml("config.xml");
                visableColumns = cx.getXmlElement("OrderExport", "visableColumns");
            }
            catch (Exception e)
            {
                visableColumns = "1,2,3";
                CurrentException.throwsFileNotFoundException("找不到配置文件！", e);
            }

            try
            {
                // This uses the same validation as getOrderSearchSettings, applied to the
                // OrderExport key.
                string[] arrColumn = visableColumns.Split(',');
                int max = OrderColumns.columnAll.Length - 1;

                for (int i = 0; i < arrColumn.Length; i++)
                {
                    if (int.Parse(arrColumn[i]) > max)
                    {
                        visableColumns = "1,2,3";
                    }
                }
            }
            catch (Exception)
            {
                System.Windows.Forms.MessageBox.Show("设置错误，将使用默认设置！");
                visableColumns = "1,2,3";
            }

            return visableColumns;
        }
    }
}
